Option Strict Off
Option Explicit On

' Completes the typed DataSet DataSetKredietrapportage2016: the members of the generator's shape (System.Data.Design.TypedDataSetGenerator)
' that none of its Designer fragments holds, taken from the tables' columns as the fragments declare them.

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2016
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

    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSetKredietrapportage2016 = CType(MyBase.Clone,DataSetKredietrapportage2016)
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

    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("virtualPMdtKrediet")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtKredietDataTable(ds.Tables("virtualPMdtKrediet")))
            End If
            If (Not (ds.Tables("virtualPMdtAlgemeen")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtAlgemeenDataTable(ds.Tables("virtualPMdtAlgemeen")))
            End If
            If (Not (ds.Tables("virtualPMdtBalans")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtBalansDataTable(ds.Tables("virtualPMdtBalans")))
            End If
            If (Not (ds.Tables("virtualPMdtWenv")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtWenvDataTable(ds.Tables("virtualPMdtWenv")))
            End If
            If (Not (ds.Tables("virtualPMdtGrondslagen")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtGrondslagenDataTable(ds.Tables("virtualPMdtGrondslagen")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalans")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansDataTable(ds.Tables("virtualPMdtToelichtingBalans")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalansMeervoudig")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansMeervoudigDataTable(ds.Tables("virtualPMdtToelichtingBalansMeervoudig")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable(ds.Tables("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalansBancairVorderingenMeervoudig")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable(ds.Tables("virtualPMdtToelichtingBalansBancairVorderingenMeervoudig")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable(ds.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingWenv")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingWenvDataTable(ds.Tables("virtualPMdtToelichtingWenv")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingWenvMeervoudig")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingWenvMeervoudigDataTable(ds.Tables("virtualPMdtToelichtingWenvMeervoudig")))
            End If
            If (Not (ds.Tables("virtualPMdtOverigeToelichtingen")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtOverigeToelichtingenDataTable(ds.Tables("virtualPMdtOverigeToelichtingen")))
            End If
            If (Not (ds.Tables("virtualPMdtOverigeToelichtingenMeervoudig")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtOverigeToelichtingenMeervoudigDataTable(ds.Tables("virtualPMdtOverigeToelichtingenMeervoudig")))
            End If
            If (Not (ds.Tables("virtualPMdtOverigeGegevens")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtOverigeGegevensDataTable(ds.Tables("virtualPMdtOverigeGegevens")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub

    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub

    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tablevirtualPMdtKrediet = CType(MyBase.Tables("virtualPMdtKrediet"),virtualPMdtKredietDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtKrediet) Is Nothing) Then
                Me.tablevirtualPMdtKrediet.InitVars
            End If
        End If
        Me.tablevirtualPMdtAlgemeen = CType(MyBase.Tables("virtualPMdtAlgemeen"),virtualPMdtAlgemeenDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtAlgemeen) Is Nothing) Then
                Me.tablevirtualPMdtAlgemeen.InitVars
            End If
        End If
        Me.tablevirtualPMdtBalans = CType(MyBase.Tables("virtualPMdtBalans"),virtualPMdtBalansDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtBalans) Is Nothing) Then
                Me.tablevirtualPMdtBalans.InitVars
            End If
        End If
        Me.tablevirtualPMdtWenv = CType(MyBase.Tables("virtualPMdtWenv"),virtualPMdtWenvDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtWenv) Is Nothing) Then
                Me.tablevirtualPMdtWenv.InitVars
            End If
        End If
        Me.tablevirtualPMdtGrondslagen = CType(MyBase.Tables("virtualPMdtGrondslagen"),virtualPMdtGrondslagenDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtGrondslagen) Is Nothing) Then
                Me.tablevirtualPMdtGrondslagen.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalans = CType(MyBase.Tables("virtualPMdtToelichtingBalans"),virtualPMdtToelichtingBalansDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalans) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalans.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalansMeervoudig = CType(MyBase.Tables("virtualPMdtToelichtingBalansMeervoudig"),virtualPMdtToelichtingBalansMeervoudigDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansMeervoudig) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansMeervoudig.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig = CType(MyBase.Tables("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig"),virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig = CType(MyBase.Tables("virtualPMdtToelichtingBalansBancairVorderingenMeervoudig"),virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig = CType(MyBase.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"),virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingWenv = CType(MyBase.Tables("virtualPMdtToelichtingWenv"),virtualPMdtToelichtingWenvDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingWenv) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingWenv.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingWenvMeervoudig = CType(MyBase.Tables("virtualPMdtToelichtingWenvMeervoudig"),virtualPMdtToelichtingWenvMeervoudigDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingWenvMeervoudig) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingWenvMeervoudig.InitVars
            End If
        End If
        Me.tablevirtualPMdtOverigeToelichtingen = CType(MyBase.Tables("virtualPMdtOverigeToelichtingen"),virtualPMdtOverigeToelichtingenDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtOverigeToelichtingen) Is Nothing) Then
                Me.tablevirtualPMdtOverigeToelichtingen.InitVars
            End If
        End If
        Me.tablevirtualPMdtOverigeToelichtingenMeervoudig = CType(MyBase.Tables("virtualPMdtOverigeToelichtingenMeervoudig"),virtualPMdtOverigeToelichtingenMeervoudigDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtOverigeToelichtingenMeervoudig) Is Nothing) Then
                Me.tablevirtualPMdtOverigeToelichtingenMeervoudig.InitVars
            End If
        End If
        Me.tablevirtualPMdtOverigeGegevens = CType(MyBase.Tables("virtualPMdtOverigeGegevens"),virtualPMdtOverigeGegevensDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtOverigeGegevens) Is Nothing) Then
                Me.tablevirtualPMdtOverigeGegevens.InitVars
            End If
        End If
    End Sub

    Private Sub InitClass()
        Me.DataSetName = "DataSetKredietrapportage2016"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tablevirtualPMdtKrediet = New virtualPMdtKredietDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtKrediet)
        Me.tablevirtualPMdtAlgemeen = New virtualPMdtAlgemeenDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtAlgemeen)
        Me.tablevirtualPMdtBalans = New virtualPMdtBalansDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtBalans)
        Me.tablevirtualPMdtWenv = New virtualPMdtWenvDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtWenv)
        Me.tablevirtualPMdtGrondslagen = New virtualPMdtGrondslagenDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtGrondslagen)
        Me.tablevirtualPMdtToelichtingBalans = New virtualPMdtToelichtingBalansDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalans)
        Me.tablevirtualPMdtToelichtingBalansMeervoudig = New virtualPMdtToelichtingBalansMeervoudigDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansMeervoudig)
        Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig = New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
        Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig = New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
        Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig = New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)
        Me.tablevirtualPMdtToelichtingWenv = New virtualPMdtToelichtingWenvDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingWenv)
        Me.tablevirtualPMdtToelichtingWenvMeervoudig = New virtualPMdtToelichtingWenvMeervoudigDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingWenvMeervoudig)
        Me.tablevirtualPMdtOverigeToelichtingen = New virtualPMdtOverigeToelichtingenDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtOverigeToelichtingen)
        Me.tablevirtualPMdtOverigeToelichtingenMeervoudig = New virtualPMdtOverigeToelichtingenMeervoudigDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtOverigeToelichtingenMeervoudig)
        Me.tablevirtualPMdtOverigeGegevens = New virtualPMdtOverigeGegevensDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtOverigeGegevens)
    End Sub

    Private Function ShouldSerializevirtualPMdtKrediet() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtAlgemeen() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtBalans() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtWenv() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtGrondslagen() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingBalans() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingBalansMeervoudig() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingWenv() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingWenvMeervoudig() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtOverigeToelichtingen() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtOverigeToelichtingenMeervoudig() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtOverigeGegevens() As Boolean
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

    Partial Public Class virtualPMdtKredietDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtKredietRow)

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

        Public ReadOnly Property AlgemeenPostbusAdresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlgemeenPostbusAdres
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

        Public ReadOnly Property FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode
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

        Public ReadOnly Property DocumentCreationDateVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocumentCreationDateVorigePeriode
            End Get
        End Property

        Public ReadOnly Property DocumentAdoptionStatusVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocumentAdoptionStatusVorigePeriode
            End Get
        End Property

        Public ReadOnly Property DocumentAdoptionDateVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocumentAdoptionDateVorigePeriode
            End Get
        End Property

        Public ReadOnly Property DividendExceptParticipatingInterestDividendVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDividendExceptParticipatingInterestDividendVorigePeriode
            End Get
        End Property

        Public ReadOnly Property PrivateIntakesNaturalPersonsVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateIntakesNaturalPersonsVorigePeriode
            End Get
        End Property

        Public ReadOnly Property PrivateDepositesNaturalPersonsVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateDepositesNaturalPersonsVorigePeriode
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

        Public ReadOnly Property GoingConcernDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoingConcernDisclosure
            End Get
        End Property

        Public ReadOnly Property GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis
            End Get
        End Property

        Public ReadOnly Property GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcernColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern
            End Get
        End Property

        Public ReadOnly Property GoingConcernEffectNotGoingConcernBasisOnEquityAndResultsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoingConcernEffectNotGoingConcernBasisOnEquityAndResults
            End Get
        End Property

        Public ReadOnly Property DiscontinuedOperationsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDiscontinuedOperationsDisclosure
            End Get
        End Property

        Public ReadOnly Property MergersAcquisitionsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMergersAcquisitionsDisclosure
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

        Public ReadOnly Property ReasonDeliveryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReasonDelivery
            End Get
        End Property

        Public ReadOnly Property FinancialReportingPeriodDifferentThanAnnualStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialReportingPeriodDifferentThanAnnualStatus
            End Get
        End Property

        Public ReadOnly Property FinancialReportingPeriodDifferentThanAnnualReasonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialReportingPeriodDifferentThanAnnualReason
            End Get
        End Property

        Public ReadOnly Property FinancialReportingPeriodDifferentThanAnnualImpactComparativesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialReportingPeriodDifferentThanAnnualImpactComparatives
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

        Public ReadOnly Property venjbw2i_ChamberOfCommerceRegistrationNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvenjbw2i_ChamberOfCommerceRegistrationNumber
            End Get
        End Property

        Public ReadOnly Property BusinessNamesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessNames
            End Get
        End Property

        Public ReadOnly Property venjbw2i_LegalEntityNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvenjbw2i_LegalEntityName
            End Get
        End Property

        Public ReadOnly Property LegalSizeCriteriaClassificationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalSizeCriteriaClassification
            End Get
        End Property

        Public ReadOnly Property LegalEntityRegisteredOfficeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityRegisteredOffice
            End Get
        End Property

        Public ReadOnly Property PostalCodeLegalEntityRegisteredOfficeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostalCodeLegalEntityRegisteredOffice
            End Get
        End Property

        Public ReadOnly Property DateEstablishmentLegalEntityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateEstablishmentLegalEntity
            End Get
        End Property

        Public ReadOnly Property DateChangeRegulationsLegalEntityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateChangeRegulationsLegalEntity
            End Get
        End Property

        Public ReadOnly Property LegalEntityLegalFormColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityLegalForm
            End Get
        End Property

        Public ReadOnly Property AgriculturalActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgriculturalActivities
            End Get
        End Property

        Public ReadOnly Property ExclusiveVATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExclusiveVAT
            End Get
        End Property

        Public ReadOnly Property ContactTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContactType
            End Get
        End Property

        Public ReadOnly Property nlcd2_FirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnlcd2_FirstName
            End Get
        End Property

        Public ReadOnly Property nlcd2_FamilyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnlcd2_FamilyName
            End Get
        End Property

        Public ReadOnly Property OrganisationNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrganisationName
            End Get
        End Property

        Public ReadOnly Property TelephoneNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTelephoneNumber
            End Get
        End Property

        Public ReadOnly Property EmailAddressFullColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmailAddressFull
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

        Public ReadOnly Property CountryNameAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountryNameAbroad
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

        Public ReadOnly Property CountryNameNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountryNameNL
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

        Public ReadOnly Property EmailAddressIntermediaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmailAddressIntermediary
            End Get
        End Property

        Public ReadOnly Property NameCompilerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameCompiler
            End Get
        End Property

        Public ReadOnly Property DestinationBankColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDestinationBank
            End Get
        End Property

        Public ReadOnly Property AccountNumberBankColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccountNumberBank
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

        Public ReadOnly Property IntangibleFixedAssetsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleFixedAssetsOther
            End Get
        End Property

        Public ReadOnly Property IntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property BuildingsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBuildings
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

        Public ReadOnly Property InvestmentPropertiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentProperties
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

        Public ReadOnly Property PropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment
            End Get
        End Property

        Public ReadOnly Property AssetsNotUsedInOperationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNotUsedInOperations
            End Get
        End Property

        Public ReadOnly Property PropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantEquipment
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersParticipatingInterestsNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersParticipatingInterestsNoncurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesFromGroupCompaniesNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesFromGroupCompaniesNoncurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesOtherRelatedPartiesNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesOtherRelatedPartiesNoncurrent
            End Get
        End Property

        Public ReadOnly Property InvestmentsInParticipatingInterestsInGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsInParticipatingInterestsInGroupCompanies
            End Get
        End Property

        Public ReadOnly Property InvestmentsOtherRelatedPartiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsOtherRelatedParties
            End Get
        End Property

        Public ReadOnly Property InvestmentsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsOther
            End Get
        End Property

        Public ReadOnly Property SecuritiesOtherNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesOtherNoncurrent
            End Get
        End Property

        Public ReadOnly Property FinancialFixedAssetsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialFixedAssetsOther
            End Get
        End Property

        Public ReadOnly Property FinancialAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialAssets
            End Get
        End Property

        Public ReadOnly Property AssetsNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNoncurrent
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

        Public ReadOnly Property ReceivablesOtherCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesOtherCurrent
            End Get
        End Property

        Public ReadOnly Property DeferredTaxAssetsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeferredTaxAssetsCurrent
            End Get
        End Property

        Public ReadOnly Property CalledUpShareCapitalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCalledUpShareCapital
            End Get
        End Property

        Public ReadOnly Property PensionReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionReceivables
            End Get
        End Property

        Public ReadOnly Property TaxReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxReceivables
            End Get
        End Property

        Public ReadOnly Property CurrentAccountManagingSupervisoryDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentAccountManagingSupervisoryDirectors
            End Get
        End Property

        Public ReadOnly Property AccruedIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccruedIncome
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

        Public ReadOnly Property CashInHandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCashInHand
            End Get
        End Property

        Public ReadOnly Property CreditBalancesOnBankAccountsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreditBalancesOnBankAccounts
            End Get
        End Property

        Public ReadOnly Property BillsExchangeChequesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBillsExchangeCheques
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

        Public ReadOnly Property NoncontrollingInterestColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNoncontrollingInterest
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

        Public ReadOnly Property PayablesCreditInstitutionsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesCreditInstitutionsCurrent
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

        Public ReadOnly Property AccrualsAndDeferredIncomeCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsAndDeferredIncomeCurrent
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

        Public ReadOnly Property SubordinatedLoansNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubordinatedLoansNoncurrent
            End Get
        End Property

        Public ReadOnly Property PayablesShareholdersParticipatingInterestsNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesShareholdersParticipatingInterestsNoncurrent
            End Get
        End Property

        Public ReadOnly Property PayablesGroupCompaniesNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesGroupCompaniesNoncurrent
            End Get
        End Property

        Public ReadOnly Property PayablesOtherRelatedPartiesNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesOtherRelatedPartiesNoncurrent
            End Get
        End Property

        Public ReadOnly Property PayablesOtherNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesOtherNoncurrent
            End Get
        End Property

        Public ReadOnly Property PayablesCreditInstitutionsNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesCreditInstitutionsNoncurrent
            End Get
        End Property

        Public ReadOnly Property PensionPayablesNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionPayablesNoncurrent
            End Get
        End Property

        Public ReadOnly Property TaxesSocialSecurityContributionsPayableNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxesSocialSecurityContributionsPayableNoncurrent
            End Get
        End Property

        Public ReadOnly Property LiabilitiesNoncurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesNoncurrent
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

        Public Overloads Function AddvirtualPMdtBalansRow(ByVal Goodwill As String, ByVal CostsIncorporationShareIssue As String, ByVal ResearchAndDevelopmentCosts As String, ByVal PatentsTrademarksOtherRights As String, ByVal PrepaymentsIntangibleAssets As String, ByVal IntangibleFixedAssetsOther As String, ByVal IntangibleAssets As String, ByVal Buildings As String, ByVal Land As String, ByVal LandAndBuildings As String, ByVal LesseesInvestments As String, ByVal InvestmentProperties As String, ByVal AircraftsBalanceSheetValue As String, ByVal ShipsBalanceSheetValue As String, ByVal Machinery As String, ByVal TangibleAssetsOther As String, ByVal FixturesAndFittings As String, ByVal CarsAndOtherTransportMeans As String, ByVal PropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment As String, ByVal AssetsNotUsedInOperations As String, ByVal PropertyPlantEquipment As String, ByVal ReceivablesShareholdersParticipatingInterestsNoncurrent As String, ByVal ReceivablesFromGroupCompaniesNoncurrent As String, ByVal ReceivablesOtherRelatedPartiesNoncurrent As String, ByVal InvestmentsInParticipatingInterestsInGroupCompanies As String, ByVal InvestmentsOtherRelatedParties As String, ByVal InvestmentsOther As String, ByVal SecuritiesOtherNoncurrent As String, ByVal FinancialFixedAssetsOther As String, ByVal FinancialAssets As String, ByVal AssetsNoncurrent As String, ByVal ReceivablesShareholdersParticipatingInterestsCurrent As String, ByVal TradeReceivables As String, ByVal ReceivablesGroupCompaniesCurrent As String, ByVal ReceivablesOtherRelatedPartiesCurrent As String, ByVal ReceivablesOtherCurrent As String, ByVal DeferredTaxAssetsCurrent As String, ByVal CalledUpShareCapital As String, ByVal PensionReceivables As String, ByVal TaxReceivables As String, ByVal CurrentAccountManagingSupervisoryDirectors As String, ByVal AccruedIncome As String, ByVal Receivables As String, ByVal WorkInProgress As String, ByVal InventoryRawMaterialsConsumables As String, ByVal InventoryFinishedTradeGoods As String, ByVal PrepaymentsInventories As String, ByVal Inventories As String, ByVal ConstructionContractsAssets As String, ByVal Securities As String, ByVal CashInHand As String, ByVal CreditBalancesOnBankAccounts As String, ByVal BillsExchangeCheques As String, ByVal CashAndCashEquivalents As String, ByVal AssetsCurrent As String, ByVal Assets As String, ByVal ShareCapital As String, ByVal EquityBusinessNaturalPersons As String, ByVal SharePremium As String, ByVal RevaluationReserve As String, ByVal StatutoryReserves As String, ByVal LegalReserves As String, ByVal ReinvestmentReserve As String, ByVal ReservesOther As String, ByVal RetainedEarnings As String, ByVal ResultForTheYear As String, ByVal Equity As String, ByVal NoncontrollingInterest As String, ByVal EquityGroup As String, ByVal ProvisionPensionObligations As String, ByVal ProvisionTaxLiabilities As String, ByVal ProvisionsOther As String, ByVal Provisions As String, ByVal ConstructionContractsLiabilities As String, ByVal TradePayablesCurrent As String, ByVal SubordinatedLoansCurrent As String, ByVal PayablesShareholdersParticipatingInterestsCurrent As String, ByVal PayablesGroupCompaniesCurrent As String, ByVal PayablesOtherRelatedPartiesCurrent As String, ByVal PayablesCreditInstitutionsCurrent As String, ByVal PensionPayablesCurrent As String, ByVal TaxesSocialSecurityContributionsPayableCurrent As String, ByVal ReceivedAdvancePaymentsWorkInProgress As String, ByVal DividendsPayables As String, ByVal AccrualsAndDeferredIncomeCurrent As String, ByVal PayablesOtherCurrent As String, ByVal LiabilitiesCurrent As String, ByVal SubordinatedLoansNoncurrent As String, ByVal PayablesShareholdersParticipatingInterestsNoncurrent As String, ByVal PayablesGroupCompaniesNoncurrent As String, ByVal PayablesOtherRelatedPartiesNoncurrent As String, ByVal PayablesOtherNoncurrent As String, ByVal PayablesCreditInstitutionsNoncurrent As String, ByVal PensionPayablesNoncurrent As String, ByVal TaxesSocialSecurityContributionsPayableNoncurrent As String, ByVal LiabilitiesNoncurrent As String, ByVal EquityAndLiabilities As String) As virtualPMdtBalansRow
            Dim rowvirtualPMdtBalansRow As virtualPMdtBalansRow = CType(Me.NewRow,virtualPMdtBalansRow)
            Dim columnValuesArray() As Object = New Object() {Goodwill, CostsIncorporationShareIssue, ResearchAndDevelopmentCosts, PatentsTrademarksOtherRights, PrepaymentsIntangibleAssets, IntangibleFixedAssetsOther, IntangibleAssets, Buildings, Land, LandAndBuildings, LesseesInvestments, InvestmentProperties, AircraftsBalanceSheetValue, ShipsBalanceSheetValue, Machinery, TangibleAssetsOther, FixturesAndFittings, CarsAndOtherTransportMeans, PropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment, AssetsNotUsedInOperations, PropertyPlantEquipment, ReceivablesShareholdersParticipatingInterestsNoncurrent, ReceivablesFromGroupCompaniesNoncurrent, ReceivablesOtherRelatedPartiesNoncurrent, InvestmentsInParticipatingInterestsInGroupCompanies, InvestmentsOtherRelatedParties, InvestmentsOther, SecuritiesOtherNoncurrent, FinancialFixedAssetsOther, FinancialAssets, AssetsNoncurrent, ReceivablesShareholdersParticipatingInterestsCurrent, TradeReceivables, ReceivablesGroupCompaniesCurrent, ReceivablesOtherRelatedPartiesCurrent, ReceivablesOtherCurrent, DeferredTaxAssetsCurrent, CalledUpShareCapital, PensionReceivables, TaxReceivables, CurrentAccountManagingSupervisoryDirectors, AccruedIncome, Receivables, WorkInProgress, InventoryRawMaterialsConsumables, InventoryFinishedTradeGoods, PrepaymentsInventories, Inventories, ConstructionContractsAssets, Securities, CashInHand, CreditBalancesOnBankAccounts, BillsExchangeCheques, CashAndCashEquivalents, AssetsCurrent, Assets, ShareCapital, EquityBusinessNaturalPersons, SharePremium, RevaluationReserve, StatutoryReserves, LegalReserves, ReinvestmentReserve, ReservesOther, RetainedEarnings, ResultForTheYear, Equity, NoncontrollingInterest, EquityGroup, ProvisionPensionObligations, ProvisionTaxLiabilities, ProvisionsOther, Provisions, ConstructionContractsLiabilities, TradePayablesCurrent, SubordinatedLoansCurrent, PayablesShareholdersParticipatingInterestsCurrent, PayablesGroupCompaniesCurrent, PayablesOtherRelatedPartiesCurrent, PayablesCreditInstitutionsCurrent, PensionPayablesCurrent, TaxesSocialSecurityContributionsPayableCurrent, ReceivedAdvancePaymentsWorkInProgress, DividendsPayables, AccrualsAndDeferredIncomeCurrent, PayablesOtherCurrent, LiabilitiesCurrent, SubordinatedLoansNoncurrent, PayablesShareholdersParticipatingInterestsNoncurrent, PayablesGroupCompaniesNoncurrent, PayablesOtherRelatedPartiesNoncurrent, PayablesOtherNoncurrent, PayablesCreditInstitutionsNoncurrent, PensionPayablesNoncurrent, TaxesSocialSecurityContributionsPayableNoncurrent, LiabilitiesNoncurrent, EquityAndLiabilities}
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

        Public Function NewvirtualPMdtBalansRow() As virtualPMdtBalansRow
            Return CType(Me.NewRow,virtualPMdtBalansRow)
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

        Public ReadOnly Property ChangesConstructionContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesConstructionContracts
            End Get
        End Property

        Public ReadOnly Property ChangesInventoriesWorkInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesInventoriesWorkInProgress
            End Get
        End Property

        Public ReadOnly Property CapitalisedProductionCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapitalisedProductionCosts
            End Get
        End Property

        Public ReadOnly Property OperatingIncomeOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingIncomeOther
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

        Public ReadOnly Property WagesSalariesSocialSecurityChargesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesSalariesSocialSecurityCharges
            End Get
        End Property

        Public ReadOnly Property CostsOutsourcedWorkOtherExternalExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsOutsourcedWorkOtherExternalExpenses
            End Get
        End Property

        Public ReadOnly Property DepreciationPropertyPlantEquipmentAmortisationIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property ChangesInValueIntangibleAssetsPropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesInValueIntangibleAssetsPropertyPlantEquipment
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

        Public ReadOnly Property IncomeReceivablesNoncurrentSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeReceivablesNoncurrentSecurities
            End Get
        End Property

        Public ReadOnly Property InvestmentPropertiesRevaluationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentPropertiesRevaluations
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

        Public ReadOnly Property ChangesValueFinancialAssetsSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesValueFinancialAssetsSecurities
            End Get
        End Property

        Public ReadOnly Property ForeignCurrencyExchangeDifferencesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnForeignCurrencyExchangeDifferences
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

        Public ReadOnly Property ResultAfterTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTax
            End Get
        End Property

        Public ReadOnly Property ResultAttributableNoncontrollingInterestColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAttributableNoncontrollingInterest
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

        Public Event virtualPMdtWenvRowDeleting As virtualPMdtWenvRowChangeEventHandler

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

        Private columnGeneralPolicies As Global.System.Data.DataColumn

        Private columnGeneralPoliciesLayoutOtherPresentationAspects As Global.System.Data.DataColumn

        Private columnForeignCurrencyTranslationPolicy As Global.System.Data.DataColumn

        Private columnChangeAccountingPolicies As Global.System.Data.DataColumn

        Private columnChangeAccountingPoliciesDescription As Global.System.Data.DataColumn

        Private columnChangeAccountingEstimates As Global.System.Data.DataColumn

        Private columnAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities As Global.System.Data.DataColumn

        Private columnAssetsPolicy As Global.System.Data.DataColumn

        Private columnAssetsNoncurrentPolicy As Global.System.Data.DataColumn

        Private columnIntangibleAssetsPolicy As Global.System.Data.DataColumn

        Private columnPropertyPlantEquipmentPolicy As Global.System.Data.DataColumn

        Private columnFinancialAssetsPolicy As Global.System.Data.DataColumn

        Private columnAssetsCurrentPolicy As Global.System.Data.DataColumn

        Private columnConstructionContractsPolicy As Global.System.Data.DataColumn

        Private columnInventoriesPolicy As Global.System.Data.DataColumn

        Private columnReceivablesPolicy As Global.System.Data.DataColumn

        Private columnAccruedIncomePolicy As Global.System.Data.DataColumn

        Private columnSecuritiesPolicy As Global.System.Data.DataColumn

        Private columnCashAndCashEquivalentsPolicy As Global.System.Data.DataColumn

        Private columnEquityAndLiabilitiesPolicy As Global.System.Data.DataColumn

        Private columnEquityPolicy As Global.System.Data.DataColumn

        Private columnProvisionsPolicy As Global.System.Data.DataColumn

        Private columnProvisionPensionObligationsDescription As Global.System.Data.DataColumn

        Private columnProvisionPensionObligationsValuationMethods As Global.System.Data.DataColumn

        Private columnProvisionPensionObligationsActuarialAssumptions As Global.System.Data.DataColumn

        Private columnLiabilitiesNoncurrentPolicy As Global.System.Data.DataColumn

        Private columnLiabilitiesCurrentPolicy As Global.System.Data.DataColumn

        Private columnAccountingPrinciplesForDeterminingTheResult As Global.System.Data.DataColumn

        Private columnOperatingIncomePolicy As Global.System.Data.DataColumn

        Private columnOperatingExpensesPolicy As Global.System.Data.DataColumn

        Private columnShareInResultsParticipatingInterestsPolicy As Global.System.Data.DataColumn

        Private columnExtraordinaryIncomePolicy As Global.System.Data.DataColumn

        Private columnExtraordinaryExpensesPolicy As Global.System.Data.DataColumn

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

        Public ReadOnly Property ChangeAccountingPoliciesDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesDescription
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingEstimatesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingEstimates
            End Get
        End Property

        Public ReadOnly Property AccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities
            End Get
        End Property

        Public ReadOnly Property AssetsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsPolicy
            End Get
        End Property

        Public ReadOnly Property AssetsNoncurrentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNoncurrentPolicy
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

        Public ReadOnly Property AssetsCurrentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsCurrentPolicy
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

        Public ReadOnly Property ProvisionPensionObligationsDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionPensionObligationsDescription
            End Get
        End Property

        Public ReadOnly Property ProvisionPensionObligationsValuationMethodsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionPensionObligationsValuationMethods
            End Get
        End Property

        Public ReadOnly Property ProvisionPensionObligationsActuarialAssumptionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionPensionObligationsActuarialAssumptions
            End Get
        End Property

        Public ReadOnly Property LiabilitiesNoncurrentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesNoncurrentPolicy
            End Get
        End Property

        Public ReadOnly Property LiabilitiesCurrentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesCurrentPolicy
            End Get
        End Property

        Public ReadOnly Property AccountingPrinciplesForDeterminingTheResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccountingPrinciplesForDeterminingTheResult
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

        Public Event virtualPMdtGrondslagenRowChanging As virtualPMdtGrondslagenRowChangeEventHandler

        Public Event virtualPMdtGrondslagenRowChanged As virtualPMdtGrondslagenRowChangeEventHandler

        Public Event virtualPMdtGrondslagenRowDeleting As virtualPMdtGrondslagenRowChangeEventHandler

        Public Event virtualPMdtGrondslagenRowDeleted As virtualPMdtGrondslagenRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtGrondslagenRow(ByVal row As virtualPMdtGrondslagenRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtGrondslagenRow(ByVal GeneralPolicies As String, ByVal GeneralPoliciesLayoutOtherPresentationAspects As String, ByVal ForeignCurrencyTranslationPolicy As String, ByVal ChangeAccountingPolicies As String, ByVal ChangeAccountingPoliciesDescription As String, ByVal ChangeAccountingEstimates As String, ByVal AccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities As String, ByVal AssetsPolicy As String, ByVal AssetsNoncurrentPolicy As String, ByVal IntangibleAssetsPolicy As String, ByVal PropertyPlantEquipmentPolicy As String, ByVal FinancialAssetsPolicy As String, ByVal AssetsCurrentPolicy As String, ByVal ConstructionContractsPolicy As String, ByVal InventoriesPolicy As String, ByVal ReceivablesPolicy As String, ByVal AccruedIncomePolicy As String, ByVal SecuritiesPolicy As String, ByVal CashAndCashEquivalentsPolicy As String, ByVal EquityAndLiabilitiesPolicy As String, ByVal EquityPolicy As String, ByVal ProvisionsPolicy As String, ByVal ProvisionPensionObligationsDescription As String, ByVal ProvisionPensionObligationsValuationMethods As String, ByVal ProvisionPensionObligationsActuarialAssumptions As String, ByVal LiabilitiesNoncurrentPolicy As String, ByVal LiabilitiesCurrentPolicy As String, ByVal AccountingPrinciplesForDeterminingTheResult As String, ByVal OperatingIncomePolicy As String, ByVal OperatingExpensesPolicy As String, ByVal ShareInResultsParticipatingInterestsPolicy As String, ByVal ExtraordinaryIncomePolicy As String, ByVal ExtraordinaryExpensesPolicy As String) As virtualPMdtGrondslagenRow
            Dim rowvirtualPMdtGrondslagenRow As virtualPMdtGrondslagenRow = CType(Me.NewRow,virtualPMdtGrondslagenRow)
            Dim columnValuesArray() As Object = New Object() {GeneralPolicies, GeneralPoliciesLayoutOtherPresentationAspects, ForeignCurrencyTranslationPolicy, ChangeAccountingPolicies, ChangeAccountingPoliciesDescription, ChangeAccountingEstimates, AccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities, AssetsPolicy, AssetsNoncurrentPolicy, IntangibleAssetsPolicy, PropertyPlantEquipmentPolicy, FinancialAssetsPolicy, AssetsCurrentPolicy, ConstructionContractsPolicy, InventoriesPolicy, ReceivablesPolicy, AccruedIncomePolicy, SecuritiesPolicy, CashAndCashEquivalentsPolicy, EquityAndLiabilitiesPolicy, EquityPolicy, ProvisionsPolicy, ProvisionPensionObligationsDescription, ProvisionPensionObligationsValuationMethods, ProvisionPensionObligationsActuarialAssumptions, LiabilitiesNoncurrentPolicy, LiabilitiesCurrentPolicy, AccountingPrinciplesForDeterminingTheResult, OperatingIncomePolicy, OperatingExpensesPolicy, ShareInResultsParticipatingInterestsPolicy, ExtraordinaryIncomePolicy, ExtraordinaryExpensesPolicy}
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

        Public ReadOnly Property PurchasePropertyPlantAndEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchasePropertyPlantAndEquipment
            End Get
        End Property

        Public ReadOnly Property ReplacementPurchasePropertyPlantAndEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReplacementPurchasePropertyPlantAndEquipment
            End Get
        End Property

        Public ReadOnly Property ExpansionPurchasePropertyPlantAndEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExpansionPurchasePropertyPlantAndEquipment
            End Get
        End Property

        Public ReadOnly Property FinancialAssetsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialAssetsDisclosure
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestsDisclosure
            End Get
        End Property

        Public ReadOnly Property SecuritiesListedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesListed
            End Get
        End Property

        Public ReadOnly Property SecuritiesNonListedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesNonListed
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

        Public ReadOnly Property ProvisionUnmarketableInventoriesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionUnmarketableInventories
            End Get
        End Property

        Public ReadOnly Property InventoriesInterestCapitalisedDuringPeriodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesInterestCapitalisedDuringPeriod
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

        Public ReadOnly Property TradeReceivablesIntercompanyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesIntercompany
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesProvisionBadDebtsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesProvisionBadDebts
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

        Public ReadOnly Property NoncontrollingInterestDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNoncontrollingInterestDisclosure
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

        Public ReadOnly Property DividendExceptParticipatingInterestDividendColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDividendExceptParticipatingInterestDividend
            End Get
        End Property

        Public ReadOnly Property PrivateIntakesNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateIntakesNaturalPersons
            End Get
        End Property

        Public ReadOnly Property PrivateDepositesNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateDepositesNaturalPersons
            End Get
        End Property

        Public ReadOnly Property ProvisionsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsDisclosure
            End Get
        End Property

        Public ReadOnly Property OperationalProvisionsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperationalProvisionsOther
            End Get
        End Property

        Public ReadOnly Property NotOperationalProvisionsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNotOperationalProvisionsOther
            End Get
        End Property

        Public ReadOnly Property LiabilitiesNoncurrentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesNoncurrentDisclosure
            End Get
        End Property

        Public ReadOnly Property LiabilitiesCurrentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesCurrentDisclosure
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property CurrentAccountShareholdersParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentAccountShareholdersParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesGroupCompanies
            End Get
        End Property

        Public ReadOnly Property CurrentAccountGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentAccountGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property CurrentAccountOtherRelatedPartiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentAccountOtherRelatedParties
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesCreditInstitutionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesCreditInstitutions
            End Get
        End Property

        Public ReadOnly Property CurrentAccountCreditInstitutionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentAccountCreditInstitutions
            End Get
        End Property

        Public ReadOnly Property FinancialInstrumentsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialInstrumentsDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesLiabilityClaimColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesLiabilityClaim
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesPurchaseCommitmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesPurchaseCommitments
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuarantees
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

        Public ReadOnly Property MultiannualFinancialLiabilitiesOtherDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMultiannualFinancialLiabilitiesOtherDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentAssetsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentAssetsDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesOther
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

        Private columnIsVorigePeriode As Global.System.Data.DataColumn

        Private columnLegalEntityReasonConsolidation As Global.System.Data.DataColumn

        Private columnLegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies As Global.System.Data.DataColumn

        Private columnLegalEntityName As Global.System.Data.DataColumn

        Private columnLegalEntityLocation As Global.System.Data.DataColumn

        Private columnChamberOfCommerceRegistrationNumber As Global.System.Data.DataColumn

        Private columnLegalEntityInterestInShareCapital As Global.System.Data.DataColumn

        Private columnLegalEntityInterestInVotingRights As Global.System.Data.DataColumn

        Private columnLegalEntityDateLastFinancialStatements As Global.System.Data.DataColumn

        Private columnLegalEntityEquityLastFinancialStatements As Global.System.Data.DataColumn

        Private columnLegalEntityResultsLastFinancialStatements As Global.System.Data.DataColumn

        Private columnLegalEntityReasonNonConsolidation As Global.System.Data.DataColumn

        Private columnLegalEntityAccumulatedLosses As Global.System.Data.DataColumn

        Private columnEquityBusinessNaturalPerson As Global.System.Data.DataColumn

        Private columnnlcd_FirstName As Global.System.Data.DataColumn

        Private columnnlcd_FamilyName As Global.System.Data.DataColumn

        Private columnnlcd_DateOfBirth As Global.System.Data.DataColumn

        Private columnObjectSecurities As Global.System.Data.DataColumn

        Private columnRankSecurities As Global.System.Data.DataColumn

        Private columnValueSecurities As Global.System.Data.DataColumn

        Private columnIdentificationNumberSecurities As Global.System.Data.DataColumn

        Private columnSecuritiesDescription As Global.System.Data.DataColumn

        Private columnObjectIdentificationRentContracts As Global.System.Data.DataColumn

        Private columnRentCostsYearlyRentContracts As Global.System.Data.DataColumn

        Private columnFixedMaturityRentContracts As Global.System.Data.DataColumn

        Private columnMaturityInMonthsRentContracts As Global.System.Data.DataColumn

        Private columnClosingDateRentContracts As Global.System.Data.DataColumn

        Private columnIdentificationNumber As Global.System.Data.DataColumn

        Private columnContractsOperatingLeaseNameCompany As Global.System.Data.DataColumn

        Private columnObligatoryLeaseContractYearly As Global.System.Data.DataColumn

        Private columnFixedMaturityLeaseContracts As Global.System.Data.DataColumn

        Private columnMaturityInMonthsContractsOperatingLease As Global.System.Data.DataColumn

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

        Public ReadOnly Property IsVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsVorigePeriode
            End Get
        End Property

        Public ReadOnly Property LegalEntityReasonConsolidationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityReasonConsolidation
            End Get
        End Property

        Public ReadOnly Property LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPoliciesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies
            End Get
        End Property

        Public ReadOnly Property LegalEntityNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityName
            End Get
        End Property

        Public ReadOnly Property LegalEntityLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityLocation
            End Get
        End Property

        Public ReadOnly Property ChamberOfCommerceRegistrationNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChamberOfCommerceRegistrationNumber
            End Get
        End Property

        Public ReadOnly Property LegalEntityInterestInShareCapitalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityInterestInShareCapital
            End Get
        End Property

        Public ReadOnly Property LegalEntityInterestInVotingRightsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityInterestInVotingRights
            End Get
        End Property

        Public ReadOnly Property LegalEntityDateLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityDateLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property LegalEntityEquityLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityEquityLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property LegalEntityResultsLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityResultsLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property LegalEntityReasonNonConsolidationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityReasonNonConsolidation
            End Get
        End Property

        Public ReadOnly Property LegalEntityAccumulatedLossesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalEntityAccumulatedLosses
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPerson
            End Get
        End Property

        Public ReadOnly Property nlcd_FirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnlcd_FirstName
            End Get
        End Property

        Public ReadOnly Property nlcd_FamilyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnlcd_FamilyName
            End Get
        End Property

        Public ReadOnly Property nlcd_DateOfBirthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnlcd_DateOfBirth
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

        Public ReadOnly Property IdentificationNumberSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberSecurities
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

        Public ReadOnly Property RentCostsYearlyRentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentCostsYearlyRentContracts
            End Get
        End Property

        Public ReadOnly Property FixedMaturityRentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixedMaturityRentContracts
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

        Public ReadOnly Property IdentificationNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumber
            End Get
        End Property

        Public ReadOnly Property ContractsOperatingLeaseNameCompanyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContractsOperatingLeaseNameCompany
            End Get
        End Property

        Public ReadOnly Property ObligatoryLeaseContractYearlyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObligatoryLeaseContractYearly
            End Get
        End Property

        Public ReadOnly Property FixedMaturityLeaseContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixedMaturityLeaseContracts
            End Get
        End Property

        Public ReadOnly Property MaturityInMonthsContractsOperatingLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaturityInMonthsContractsOperatingLease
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

        Public Overloads Function AddvirtualPMdtToelichtingBalansMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IsVorigePeriode As Boolean, ByVal LegalEntityReasonConsolidation As String, ByVal LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies As String, ByVal LegalEntityName As String, ByVal LegalEntityLocation As String, ByVal ChamberOfCommerceRegistrationNumber As String, ByVal LegalEntityInterestInShareCapital As String, ByVal LegalEntityInterestInVotingRights As String, ByVal LegalEntityDateLastFinancialStatements As Date, ByVal LegalEntityEquityLastFinancialStatements As String, ByVal LegalEntityResultsLastFinancialStatements As String, ByVal LegalEntityReasonNonConsolidation As String, ByVal LegalEntityAccumulatedLosses As String, ByVal EquityBusinessNaturalPerson As String, ByVal nlcd_FirstName As String, ByVal nlcd_FamilyName As String, ByVal nlcd_DateOfBirth As Date, ByVal ObjectSecurities As String, ByVal RankSecurities As String, ByVal ValueSecurities As String, ByVal IdentificationNumberSecurities As String, ByVal SecuritiesDescription As String, ByVal ObjectIdentificationRentContracts As String, ByVal RentCostsYearlyRentContracts As String, ByVal FixedMaturityRentContracts As Boolean, ByVal MaturityInMonthsRentContracts As String, ByVal ClosingDateRentContracts As Date, ByVal IdentificationNumber As String, ByVal ContractsOperatingLeaseNameCompany As String, ByVal ObligatoryLeaseContractYearly As String, ByVal FixedMaturityLeaseContracts As Boolean, ByVal MaturityInMonthsContractsOperatingLease As String, ByVal ClosingDateContractsOperatingLease As Date) As virtualPMdtToelichtingBalansMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansMeervoudigRow As virtualPMdtToelichtingBalansMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IsVorigePeriode, LegalEntityReasonConsolidation, LegalEntityReasonUseDifferenceAccountingPoliciesThanConsolidatedPolicies, LegalEntityName, LegalEntityLocation, ChamberOfCommerceRegistrationNumber, LegalEntityInterestInShareCapital, LegalEntityInterestInVotingRights, LegalEntityDateLastFinancialStatements, LegalEntityEquityLastFinancialStatements, LegalEntityResultsLastFinancialStatements, LegalEntityReasonNonConsolidation, LegalEntityAccumulatedLosses, EquityBusinessNaturalPerson, nlcd_FirstName, nlcd_FamilyName, nlcd_DateOfBirth, ObjectSecurities, RankSecurities, ValueSecurities, IdentificationNumberSecurities, SecuritiesDescription, ObjectIdentificationRentContracts, RentCostsYearlyRentContracts, FixedMaturityRentContracts, MaturityInMonthsRentContracts, ClosingDateRentContracts, IdentificationNumber, ContractsOperatingLeaseNameCompany, ObligatoryLeaseContractYearly, FixedMaturityLeaseContracts, MaturityInMonthsContractsOperatingLease, ClosingDateContractsOperatingLease}
            rowvirtualPMdtToelichtingBalansMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansMeervoudigRow)
            Return rowvirtualPMdtToelichtingBalansMeervoudigRow
        End Function

    End Class

    Partial Public Class virtualPMdtToelichtingBalansMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansMeervoudig As virtualPMdtToelichtingBalansMeervoudigDataTable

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

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            End Get
        End Property

        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IsVorigePeriode As Boolean, ByVal RegistryNumberRegisterBoundGood As String, ByVal PurchaseValueRegisterBoundGood As String, ByVal PurchaseYearRegisterBoundGood As String, ByVal BalanceSheetValueRegisterBoundGood As String, ByVal AmortisationMethodRegisterBoundGood As String, ByVal ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As String, ByVal BuildingIndicator As String, ByVal DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As String) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IsVorigePeriode, RegistryNumberRegisterBoundGood, PurchaseValueRegisterBoundGood, PurchaseYearRegisterBoundGood, BalanceSheetValueRegisterBoundGood, AmortisationMethodRegisterBoundGood, ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood, BuildingIndicator, DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood}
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
            Me.columnIsVorigePeriode = MyBase.Columns("IsVorigePeriode")
            Me.columnRegistryNumberRegisterBoundGood = MyBase.Columns("RegistryNumberRegisterBoundGood")
            Me.columnPurchaseValueRegisterBoundGood = MyBase.Columns("PurchaseValueRegisterBoundGood")
            Me.columnPurchaseYearRegisterBoundGood = MyBase.Columns("PurchaseYearRegisterBoundGood")
            Me.columnBalanceSheetValueRegisterBoundGood = MyBase.Columns("BalanceSheetValueRegisterBoundGood")
            Me.columnAmortisationMethodRegisterBoundGood = MyBase.Columns("AmortisationMethodRegisterBoundGood")
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood")
            Me.columnBuildingIndicator = MyBase.Columns("BuildingIndicator")
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIsVorigePeriode = New Global.System.Data.DataColumn("IsVorigePeriode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsVorigePeriode)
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
            Me.columnBuildingIndicator = New Global.System.Data.DataColumn("BuildingIndicator", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuildingIndicator)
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

        Private columnIsVorigePeriode As Global.System.Data.DataColumn

        Private columnIdentificationNumberReceivables As Global.System.Data.DataColumn

        Private columnBalanceSheetValueReceivables As Global.System.Data.DataColumn

        Private columnInterestRateYearlyReceivablesPercentage As Global.System.Data.DataColumn

        Private columnInterestRateReceivablesIndicator As Global.System.Data.DataColumn

        Private columnNameCounterpartyReceivables As Global.System.Data.DataColumn

        Private columnRedemptionYearlyReceivables As Global.System.Data.DataColumn

        Private columnSubordinationReceivablesIndicator As Global.System.Data.DataColumn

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

        Public ReadOnly Property IsVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsVorigePeriode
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

        Public ReadOnly Property InterestRateYearlyReceivablesPercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyReceivablesPercentage
            End Get
        End Property

        Public ReadOnly Property InterestRateReceivablesIndicatorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateReceivablesIndicator
            End Get
        End Property

        Public ReadOnly Property NameCounterpartyReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameCounterpartyReceivables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyReceivables
            End Get
        End Property

        Public ReadOnly Property SubordinationReceivablesIndicatorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubordinationReceivablesIndicator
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

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IsVorigePeriode As Boolean, ByVal IdentificationNumberReceivables As String, ByVal BalanceSheetValueReceivables As String, ByVal InterestRateYearlyReceivablesPercentage As String, ByVal InterestRateReceivablesIndicator As Boolean, ByVal NameCounterpartyReceivables As String, ByVal RedemptionYearlyReceivables As String, ByVal SubordinationReceivablesIndicator As Boolean, ByVal SecurityReceivables As Boolean) As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IsVorigePeriode, IdentificationNumberReceivables, BalanceSheetValueReceivables, InterestRateYearlyReceivablesPercentage, InterestRateReceivablesIndicator, NameCounterpartyReceivables, RedemptionYearlyReceivables, SubordinationReceivablesIndicator, SecurityReceivables}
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
            Me.columnIsVorigePeriode = MyBase.Columns("IsVorigePeriode")
            Me.columnIdentificationNumberReceivables = MyBase.Columns("IdentificationNumberReceivables")
            Me.columnBalanceSheetValueReceivables = MyBase.Columns("BalanceSheetValueReceivables")
            Me.columnInterestRateYearlyReceivablesPercentage = MyBase.Columns("InterestRateYearlyReceivablesPercentage")
            Me.columnInterestRateReceivablesIndicator = MyBase.Columns("InterestRateReceivablesIndicator")
            Me.columnNameCounterpartyReceivables = MyBase.Columns("NameCounterpartyReceivables")
            Me.columnRedemptionYearlyReceivables = MyBase.Columns("RedemptionYearlyReceivables")
            Me.columnSubordinationReceivablesIndicator = MyBase.Columns("SubordinationReceivablesIndicator")
            Me.columnSecurityReceivables = MyBase.Columns("SecurityReceivables")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIsVorigePeriode = New Global.System.Data.DataColumn("IsVorigePeriode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsVorigePeriode)
            Me.columnIdentificationNumberReceivables = New Global.System.Data.DataColumn("IdentificationNumberReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberReceivables)
            Me.columnBalanceSheetValueReceivables = New Global.System.Data.DataColumn("BalanceSheetValueReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValueReceivables)
            Me.columnInterestRateYearlyReceivablesPercentage = New Global.System.Data.DataColumn("InterestRateYearlyReceivablesPercentage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyReceivablesPercentage)
            Me.columnInterestRateReceivablesIndicator = New Global.System.Data.DataColumn("InterestRateReceivablesIndicator", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateReceivablesIndicator)
            Me.columnNameCounterpartyReceivables = New Global.System.Data.DataColumn("NameCounterpartyReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameCounterpartyReceivables)
            Me.columnRedemptionYearlyReceivables = New Global.System.Data.DataColumn("RedemptionYearlyReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyReceivables)
            Me.columnSubordinationReceivablesIndicator = New Global.System.Data.DataColumn("SubordinationReceivablesIndicator", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubordinationReceivablesIndicator)
            Me.columnSecurityReceivables = New Global.System.Data.DataColumn("SecurityReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityReceivables)
            Me.columnIsVorigePeriode.DefaultValue = CType(false,Boolean)
            Me.columnRedemptionYearlyReceivables.DefaultValue = CType("0",String)
            Me.columnSubordinationReceivablesIndicator.DefaultValue = CType(false,Boolean)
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

        Private columnFamilyFriendsOthersSubordinatedLoansIndicator As Global.System.Data.DataColumn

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

        Public ReadOnly Property IsVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsVorigePeriode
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

        Public ReadOnly Property NameCounterpartyPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameCounterpartyPayables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyPayables
            End Get
        End Property

        Public ReadOnly Property InterestRatePayablesIndicatorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRatePayablesIndicator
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

        Public ReadOnly Property FixedMaturityPayablesIndicatorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixedMaturityPayablesIndicator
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

        Public ReadOnly Property FamilyFriendsOthersSubordinatedLoansIndicatorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFamilyFriendsOthersSubordinatedLoansIndicator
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

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IsVorigePeriode As Boolean, ByVal IdentificationNumberPayables As String, ByVal BalanceSheetValuePayables As String, ByVal NameCounterpartyPayables As String, ByVal RedemptionYearlyPayables As String, ByVal InterestRatePayablesIndicator As Boolean, ByVal InterestRateYearlyPayablesPercentage As String, ByVal SecurityPayables As Boolean, ByVal CapitalSumBorrowingArrangements As String, ByVal FixedMaturityPayablesIndicator As Boolean, ByVal OriginalMaturityInMonthsBorrowingArrangements As String, ByVal NominalCreditLimit As String, ByVal AdditionalCreditLimit As String, ByVal FamilyFriendsOthersSubordinatedLoansIndicator As Boolean) As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IsVorigePeriode, IdentificationNumberPayables, BalanceSheetValuePayables, NameCounterpartyPayables, RedemptionYearlyPayables, InterestRatePayablesIndicator, InterestRateYearlyPayablesPercentage, SecurityPayables, CapitalSumBorrowingArrangements, FixedMaturityPayablesIndicator, OriginalMaturityInMonthsBorrowingArrangements, NominalCreditLimit, AdditionalCreditLimit, FamilyFriendsOthersSubordinatedLoansIndicator}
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
            Me.columnFamilyFriendsOthersSubordinatedLoansIndicator = MyBase.Columns("FamilyFriendsOthersSubordinatedLoansIndicator")
        End Sub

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
            Me.columnFamilyFriendsOthersSubordinatedLoansIndicator = New Global.System.Data.DataColumn("FamilyFriendsOthersSubordinatedLoansIndicator", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFamilyFriendsOthersSubordinatedLoansIndicator)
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
            Me.columnFamilyFriendsOthersSubordinatedLoansIndicator.DefaultValue = CType(false,Boolean)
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

        Private columnOperatingIncomeDisclosure As Global.System.Data.DataColumn

        Private columnRevenuesConstructionContracts As Global.System.Data.DataColumn

        Private columnRentalRevenues As Global.System.Data.DataColumn

        Private columnRemainingOperatingIncome As Global.System.Data.DataColumn

        Private columnPrivateUseOwnBusinessDisclosure As Global.System.Data.DataColumn

        Private columnOperatingExpensesDisclosure As Global.System.Data.DataColumn

        Private columnOutsourcedWork As Global.System.Data.DataColumn

        Private columnExternalCostOther As Global.System.Data.DataColumn

        Private columnSalariesAndBenefitsManagingSupervisoryDirectors As Global.System.Data.DataColumn

        Private columnWagesAndSalariesEmployees As Global.System.Data.DataColumn

        Private columnWagesSalaries As Global.System.Data.DataColumn

        Private columnSocialSecurityContributions As Global.System.Data.DataColumn

        Private columnPensionCosts As Global.System.Data.DataColumn

        Private columnWagesSalariesSocialSecurityChargesOther As Global.System.Data.DataColumn

        Private columnAmortisationIntangibleAssets As Global.System.Data.DataColumn

        Private columnDepreciationsExpensesImmovableProperty As Global.System.Data.DataColumn

        Private columnDepreciationsExpensesMachineriesAndFixturesAndFittings As Global.System.Data.DataColumn

        Private columnDepreciationsExpensesTransportation As Global.System.Data.DataColumn

        Private columnTangibleAssetsOtherDepreciation As Global.System.Data.DataColumn

        Private columnDepreciationPropertyPlantEquipment As Global.System.Data.DataColumn

        Private columnImpairmentIntangibleAssets As Global.System.Data.DataColumn

        Private columnImpairmentPropertyPlantEquipment As Global.System.Data.DataColumn

        Private columnImpairmentIntangibleAssetsReversal As Global.System.Data.DataColumn

        Private columnImpairmentPropertyPlantEquipmentReversal As Global.System.Data.DataColumn

        Private columnPersonnelRelatedOtherExpenses As Global.System.Data.DataColumn

        Private columnOperationalExpenses As Global.System.Data.DataColumn

        Private columnForeignCurrencyExchangeRateResults As Global.System.Data.DataColumn

        Private columnExpensesResearchAndDevelopment As Global.System.Data.DataColumn

        Private columnCarAndTransportCosts As Global.System.Data.DataColumn

        Private columnOperationalLeaseCosts As Global.System.Data.DataColumn

        Private columnOfficeRelatedExpenses As Global.System.Data.DataColumn

        Private columnGeneralExpenses As Global.System.Data.DataColumn

        Private columnAccommodationCosts As Global.System.Data.DataColumn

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

        Private columnResultAttributableNoncontrollingInterestDisclosure As Global.System.Data.DataColumn

        Private columnNetResultAfterTaxDisclosure As Global.System.Data.DataColumn

        Private columnTotalResultDisclosure As Global.System.Data.DataColumn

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

        Public ReadOnly Property ExternalCostOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExternalCostOther
            End Get
        End Property

        Public ReadOnly Property SalariesAndBenefitsManagingSupervisoryDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalariesAndBenefitsManagingSupervisoryDirectors
            End Get
        End Property

        Public ReadOnly Property WagesAndSalariesEmployeesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesAndSalariesEmployees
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

        Public ReadOnly Property WagesSalariesSocialSecurityChargesOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesSalariesSocialSecurityChargesOther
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

        Public ReadOnly Property TangibleAssetsOtherDepreciationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTangibleAssetsOtherDepreciation
            End Get
        End Property

        Public ReadOnly Property DepreciationPropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationPropertyPlantEquipment
            End Get
        End Property

        Public ReadOnly Property ImpairmentIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentPropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentPropertyPlantEquipment
            End Get
        End Property

        Public ReadOnly Property ImpairmentIntangibleAssetsReversalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentIntangibleAssetsReversal
            End Get
        End Property

        Public ReadOnly Property ImpairmentPropertyPlantEquipmentReversalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentPropertyPlantEquipmentReversal
            End Get
        End Property

        Public ReadOnly Property PersonnelRelatedOtherExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPersonnelRelatedOtherExpenses
            End Get
        End Property

        Public ReadOnly Property OperationalExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperationalExpenses
            End Get
        End Property

        Public ReadOnly Property ForeignCurrencyExchangeRateResultsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnForeignCurrencyExchangeRateResults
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

        Public ReadOnly Property OfficeRelatedExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOfficeRelatedExpenses
            End Get
        End Property

        Public ReadOnly Property GeneralExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneralExpenses
            End Get
        End Property

        Public ReadOnly Property AccommodationCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccommodationCosts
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

        Public ReadOnly Property CostOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostOther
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

        Public ReadOnly Property InterestExpensesRelatedExpensesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesRelatedExpensesDisclosure
            End Get
        End Property

        Public ReadOnly Property InterestExpensesInterestCapitalisedDuringPeriodDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesInterestCapitalisedDuringPeriodDisclosure
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxOrdinaryActivitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxOrdinaryActivitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ResultAttributableNoncontrollingInterestDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAttributableNoncontrollingInterestDisclosure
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

        Public Event virtualPMdtToelichtingWenvRowChanged As virtualPMdtToelichtingWenvRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvRowDeleting As virtualPMdtToelichtingWenvRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvRowDeleted As virtualPMdtToelichtingWenvRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingWenvRow(ByVal row As virtualPMdtToelichtingWenvRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingWenvRow(ByVal OperatingIncomeDisclosure As String, ByVal RevenuesConstructionContracts As String, ByVal RentalRevenues As String, ByVal RemainingOperatingIncome As String, ByVal PrivateUseOwnBusinessDisclosure As String, ByVal OperatingExpensesDisclosure As String, ByVal OutsourcedWork As String, ByVal ExternalCostOther As String, ByVal SalariesAndBenefitsManagingSupervisoryDirectors As String, ByVal WagesAndSalariesEmployees As String, ByVal WagesSalaries As String, ByVal SocialSecurityContributions As String, ByVal PensionCosts As String, ByVal WagesSalariesSocialSecurityChargesOther As String, ByVal AmortisationIntangibleAssets As String, ByVal DepreciationsExpensesImmovableProperty As String, ByVal DepreciationsExpensesMachineriesAndFixturesAndFittings As String, ByVal DepreciationsExpensesTransportation As String, ByVal TangibleAssetsOtherDepreciation As String, ByVal DepreciationPropertyPlantEquipment As String, ByVal ImpairmentIntangibleAssets As String, ByVal ImpairmentPropertyPlantEquipment As String, ByVal ImpairmentIntangibleAssetsReversal As String, ByVal ImpairmentPropertyPlantEquipmentReversal As String, ByVal PersonnelRelatedOtherExpenses As String, ByVal OperationalExpenses As String, ByVal ForeignCurrencyExchangeRateResults As String, ByVal ExpensesResearchAndDevelopment As String, ByVal CarAndTransportCosts As String, ByVal OperationalLeaseCosts As String, ByVal OfficeRelatedExpenses As String, ByVal GeneralExpenses As String, ByVal AccommodationCosts As String, ByVal SalesRelatedExpenses As String, ByVal FranchiseFee As String, ByVal ManagementFee As String, ByVal CostOther As String, ByVal ResultBeforeTaxOrdinaryActivitiesDisclosure As String, ByVal ResultOrdinaryActivitiesDisclosure As String, ByVal InterestIncomeRelatedIncomeDisclosure As String, ByVal InterestExpensesRelatedExpensesDisclosure As String, ByVal InterestExpensesInterestCapitalisedDuringPeriodDisclosure As String, ByVal ResultAfterTaxOrdinaryActivitiesDisclosure As String, ByVal ResultAttributableNoncontrollingInterestDisclosure As String, ByVal NetResultAfterTaxDisclosure As String, ByVal TotalResultDisclosure As String) As virtualPMdtToelichtingWenvRow
            Dim rowvirtualPMdtToelichtingWenvRow As virtualPMdtToelichtingWenvRow = CType(Me.NewRow,virtualPMdtToelichtingWenvRow)
            Dim columnValuesArray() As Object = New Object() {OperatingIncomeDisclosure, RevenuesConstructionContracts, RentalRevenues, RemainingOperatingIncome, PrivateUseOwnBusinessDisclosure, OperatingExpensesDisclosure, OutsourcedWork, ExternalCostOther, SalariesAndBenefitsManagingSupervisoryDirectors, WagesAndSalariesEmployees, WagesSalaries, SocialSecurityContributions, PensionCosts, WagesSalariesSocialSecurityChargesOther, AmortisationIntangibleAssets, DepreciationsExpensesImmovableProperty, DepreciationsExpensesMachineriesAndFixturesAndFittings, DepreciationsExpensesTransportation, TangibleAssetsOtherDepreciation, DepreciationPropertyPlantEquipment, ImpairmentIntangibleAssets, ImpairmentPropertyPlantEquipment, ImpairmentIntangibleAssetsReversal, ImpairmentPropertyPlantEquipmentReversal, PersonnelRelatedOtherExpenses, OperationalExpenses, ForeignCurrencyExchangeRateResults, ExpensesResearchAndDevelopment, CarAndTransportCosts, OperationalLeaseCosts, OfficeRelatedExpenses, GeneralExpenses, AccommodationCosts, SalesRelatedExpenses, FranchiseFee, ManagementFee, CostOther, ResultBeforeTaxOrdinaryActivitiesDisclosure, ResultOrdinaryActivitiesDisclosure, InterestIncomeRelatedIncomeDisclosure, InterestExpensesRelatedExpensesDisclosure, InterestExpensesInterestCapitalisedDuringPeriodDisclosure, ResultAfterTaxOrdinaryActivitiesDisclosure, ResultAttributableNoncontrollingInterestDisclosure, NetResultAfterTaxDisclosure, TotalResultDisclosure}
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
            Me.columnOperatingIncomeDisclosure = MyBase.Columns("OperatingIncomeDisclosure")
            Me.columnRevenuesConstructionContracts = MyBase.Columns("RevenuesConstructionContracts")
            Me.columnRentalRevenues = MyBase.Columns("RentalRevenues")
            Me.columnRemainingOperatingIncome = MyBase.Columns("RemainingOperatingIncome")
            Me.columnPrivateUseOwnBusinessDisclosure = MyBase.Columns("PrivateUseOwnBusinessDisclosure")
            Me.columnOperatingExpensesDisclosure = MyBase.Columns("OperatingExpensesDisclosure")
            Me.columnOutsourcedWork = MyBase.Columns("OutsourcedWork")
            Me.columnExternalCostOther = MyBase.Columns("ExternalCostOther")
            Me.columnSalariesAndBenefitsManagingSupervisoryDirectors = MyBase.Columns("SalariesAndBenefitsManagingSupervisoryDirectors")
            Me.columnWagesAndSalariesEmployees = MyBase.Columns("WagesAndSalariesEmployees")
            Me.columnWagesSalaries = MyBase.Columns("WagesSalaries")
            Me.columnSocialSecurityContributions = MyBase.Columns("SocialSecurityContributions")
            Me.columnPensionCosts = MyBase.Columns("PensionCosts")
            Me.columnWagesSalariesSocialSecurityChargesOther = MyBase.Columns("WagesSalariesSocialSecurityChargesOther")
            Me.columnAmortisationIntangibleAssets = MyBase.Columns("AmortisationIntangibleAssets")
            Me.columnDepreciationsExpensesImmovableProperty = MyBase.Columns("DepreciationsExpensesImmovableProperty")
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings = MyBase.Columns("DepreciationsExpensesMachineriesAndFixturesAndFittings")
            Me.columnDepreciationsExpensesTransportation = MyBase.Columns("DepreciationsExpensesTransportation")
            Me.columnTangibleAssetsOtherDepreciation = MyBase.Columns("TangibleAssetsOtherDepreciation")
            Me.columnDepreciationPropertyPlantEquipment = MyBase.Columns("DepreciationPropertyPlantEquipment")
            Me.columnImpairmentIntangibleAssets = MyBase.Columns("ImpairmentIntangibleAssets")
            Me.columnImpairmentPropertyPlantEquipment = MyBase.Columns("ImpairmentPropertyPlantEquipment")
            Me.columnImpairmentIntangibleAssetsReversal = MyBase.Columns("ImpairmentIntangibleAssetsReversal")
            Me.columnImpairmentPropertyPlantEquipmentReversal = MyBase.Columns("ImpairmentPropertyPlantEquipmentReversal")
            Me.columnPersonnelRelatedOtherExpenses = MyBase.Columns("PersonnelRelatedOtherExpenses")
            Me.columnOperationalExpenses = MyBase.Columns("OperationalExpenses")
            Me.columnForeignCurrencyExchangeRateResults = MyBase.Columns("ForeignCurrencyExchangeRateResults")
            Me.columnExpensesResearchAndDevelopment = MyBase.Columns("ExpensesResearchAndDevelopment")
            Me.columnCarAndTransportCosts = MyBase.Columns("CarAndTransportCosts")
            Me.columnOperationalLeaseCosts = MyBase.Columns("OperationalLeaseCosts")
            Me.columnOfficeRelatedExpenses = MyBase.Columns("OfficeRelatedExpenses")
            Me.columnGeneralExpenses = MyBase.Columns("GeneralExpenses")
            Me.columnAccommodationCosts = MyBase.Columns("AccommodationCosts")
            Me.columnSalesRelatedExpenses = MyBase.Columns("SalesRelatedExpenses")
            Me.columnFranchiseFee = MyBase.Columns("FranchiseFee")
            Me.columnManagementFee = MyBase.Columns("ManagementFee")
            Me.columnCostOther = MyBase.Columns("CostOther")
            Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure = MyBase.Columns("ResultBeforeTaxOrdinaryActivitiesDisclosure")
            Me.columnResultOrdinaryActivitiesDisclosure = MyBase.Columns("ResultOrdinaryActivitiesDisclosure")
            Me.columnInterestIncomeRelatedIncomeDisclosure = MyBase.Columns("InterestIncomeRelatedIncomeDisclosure")
            Me.columnInterestExpensesRelatedExpensesDisclosure = MyBase.Columns("InterestExpensesRelatedExpensesDisclosure")
            Me.columnInterestExpensesInterestCapitalisedDuringPeriodDisclosure = MyBase.Columns("InterestExpensesInterestCapitalisedDuringPeriodDisclosure")
            Me.columnResultAfterTaxOrdinaryActivitiesDisclosure = MyBase.Columns("ResultAfterTaxOrdinaryActivitiesDisclosure")
            Me.columnResultAttributableNoncontrollingInterestDisclosure = MyBase.Columns("ResultAttributableNoncontrollingInterestDisclosure")
            Me.columnNetResultAfterTaxDisclosure = MyBase.Columns("NetResultAfterTaxDisclosure")
            Me.columnTotalResultDisclosure = MyBase.Columns("TotalResultDisclosure")
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingWenvRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingWenv As virtualPMdtToelichtingWenvDataTable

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

        Public ReadOnly Property RemunerationManagingDirectorsFormerManagingDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemunerationManagingDirectorsFormerManagingDirectors
            End Get
        End Property

        Public ReadOnly Property RemunerationSupervisoryDirectorsFormerSupervisoryDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemunerationSupervisoryDirectorsFormerSupervisoryDirectors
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

        Public Overloads Function AddvirtualPMdtOverigeToelichtingenRow(ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As String, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As String, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As String, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As String, ByVal AverageNumberEmployeesDisclosure As String, ByVal AverageNumberEmployees As String, ByVal AverageNumberEmployeesNetherlands As String, ByVal AverageNumberEmployeesAbroad As String, ByVal NumberOfManagingDirectorsInFTEs As String, ByVal NumberOfSupervisoryDirectorsInFTEs As String, ByVal NumberOfBusinessPartnersInFTEs As String, ByVal DeviationsRegulationsBasedTrueAndFairViewDisclosure As String, ByVal RemunerationManagingDirectorsFormerManagingDirectors As String, ByVal RemunerationSupervisoryDirectorsFormerSupervisoryDirectors As String, ByVal RemunerationManagingSupervisoryDirectorsExemptionDescription As String) As virtualPMdtOverigeToelichtingenRow
            Dim rowvirtualPMdtOverigeToelichtingenRow As virtualPMdtOverigeToelichtingenRow = CType(Me.NewRow,virtualPMdtOverigeToelichtingenRow)
            Dim columnValuesArray() As Object = New Object() {LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure, LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount, LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments, LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate, AverageNumberEmployeesDisclosure, AverageNumberEmployees, AverageNumberEmployeesNetherlands, AverageNumberEmployeesAbroad, NumberOfManagingDirectorsInFTEs, NumberOfSupervisoryDirectorsInFTEs, NumberOfBusinessPartnersInFTEs, DeviationsRegulationsBasedTrueAndFairViewDisclosure, RemunerationManagingDirectorsFormerManagingDirectors, RemunerationSupervisoryDirectorsFormerSupervisoryDirectors, RemunerationManagingSupervisoryDirectorsExemptionDescription}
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
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate")
            Me.columnAverageNumberEmployeesDisclosure = MyBase.Columns("AverageNumberEmployeesDisclosure")
            Me.columnAverageNumberEmployees = MyBase.Columns("AverageNumberEmployees")
            Me.columnAverageNumberEmployeesNetherlands = MyBase.Columns("AverageNumberEmployeesNetherlands")
            Me.columnAverageNumberEmployeesAbroad = MyBase.Columns("AverageNumberEmployeesAbroad")
            Me.columnNumberOfManagingDirectorsInFTEs = MyBase.Columns("NumberOfManagingDirectorsInFTEs")
            Me.columnNumberOfSupervisoryDirectorsInFTEs = MyBase.Columns("NumberOfSupervisoryDirectorsInFTEs")
            Me.columnNumberOfBusinessPartnersInFTEs = MyBase.Columns("NumberOfBusinessPartnersInFTEs")
            Me.columnDeviationsRegulationsBasedTrueAndFairViewDisclosure = MyBase.Columns("DeviationsRegulationsBasedTrueAndFairViewDisclosure")
            Me.columnRemunerationManagingDirectorsFormerManagingDirectors = MyBase.Columns("RemunerationManagingDirectorsFormerManagingDirectors")
            Me.columnRemunerationSupervisoryDirectorsFormerSupervisoryDirectors = MyBase.Columns("RemunerationSupervisoryDirectorsFormerSupervisoryDirectors")
            Me.columnRemunerationManagingSupervisoryDirectorsExemptionDescription = MyBase.Columns("RemunerationManagingSupervisoryDirectorsExemptionDescription")
        End Sub

        Private Sub InitClass()
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate)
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
            Me.columnRemunerationManagingDirectorsFormerManagingDirectors = New Global.System.Data.DataColumn("RemunerationManagingDirectorsFormerManagingDirectors", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemunerationManagingDirectorsFormerManagingDirectors)
            Me.columnRemunerationSupervisoryDirectorsFormerSupervisoryDirectors = New Global.System.Data.DataColumn("RemunerationSupervisoryDirectorsFormerSupervisoryDirectors", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemunerationSupervisoryDirectorsFormerSupervisoryDirectors)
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

        Private columnIsVorigePeriode As Global.System.Data.DataColumn

        Private columnFamilyName As Global.System.Data.DataColumn

        Private columnFirstName As Global.System.Data.DataColumn

        Private columnDateOfBirth As Global.System.Data.DataColumn

        Private columnManagingSupervisoryDirectorsRegistrationChamberOfCommerce As Global.System.Data.DataColumn

        Private columnDirectorType As Global.System.Data.DataColumn

        Private columnHighestEducation As Global.System.Data.DataColumn

        Private columnRelevantWorkExperience As Global.System.Data.DataColumn

        Private columnSpecificationAndOtherRelevantEducation As Global.System.Data.DataColumn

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

        Public ReadOnly Property IsVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsVorigePeriode
            End Get
        End Property

        Public ReadOnly Property FamilyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFamilyName
            End Get
        End Property

        Public ReadOnly Property FirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirstName
            End Get
        End Property

        Public ReadOnly Property DateOfBirthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfBirth
            End Get
        End Property

        Public ReadOnly Property ManagingSupervisoryDirectorsRegistrationChamberOfCommerceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManagingSupervisoryDirectorsRegistrationChamberOfCommerce
            End Get
        End Property

        Public ReadOnly Property DirectorTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirectorType
            End Get
        End Property

        Public ReadOnly Property HighestEducationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHighestEducation
            End Get
        End Property

        Public ReadOnly Property RelevantWorkExperienceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRelevantWorkExperience
            End Get
        End Property

        Public ReadOnly Property SpecificationAndOtherRelevantEducationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecificationAndOtherRelevantEducation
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

        Public Overloads Function AddvirtualPMdtOverigeToelichtingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IsVorigePeriode As Boolean, ByVal FamilyName As String, ByVal FirstName As String, ByVal DateOfBirth As Date, ByVal ManagingSupervisoryDirectorsRegistrationChamberOfCommerce As String, ByVal DirectorType As String, ByVal HighestEducation As String, ByVal RelevantWorkExperience As String, ByVal SpecificationAndOtherRelevantEducation As String) As virtualPMdtOverigeToelichtingenMeervoudigRow
            Dim rowvirtualPMdtOverigeToelichtingenMeervoudigRow As virtualPMdtOverigeToelichtingenMeervoudigRow = CType(Me.NewRow,virtualPMdtOverigeToelichtingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IsVorigePeriode, FamilyName, FirstName, DateOfBirth, ManagingSupervisoryDirectorsRegistrationChamberOfCommerce, DirectorType, HighestEducation, RelevantWorkExperience, SpecificationAndOtherRelevantEducation}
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
            Me.columnIsVorigePeriode = MyBase.Columns("IsVorigePeriode")
            Me.columnFamilyName = MyBase.Columns("FamilyName")
            Me.columnFirstName = MyBase.Columns("FirstName")
            Me.columnDateOfBirth = MyBase.Columns("DateOfBirth")
            Me.columnManagingSupervisoryDirectorsRegistrationChamberOfCommerce = MyBase.Columns("ManagingSupervisoryDirectorsRegistrationChamberOfCommerce")
            Me.columnDirectorType = MyBase.Columns("DirectorType")
            Me.columnHighestEducation = MyBase.Columns("HighestEducation")
            Me.columnRelevantWorkExperience = MyBase.Columns("RelevantWorkExperience")
            Me.columnSpecificationAndOtherRelevantEducation = MyBase.Columns("SpecificationAndOtherRelevantEducation")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIsVorigePeriode = New Global.System.Data.DataColumn("IsVorigePeriode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsVorigePeriode)
            Me.columnFamilyName = New Global.System.Data.DataColumn("FamilyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFamilyName)
            Me.columnFirstName = New Global.System.Data.DataColumn("FirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirstName)
            Me.columnDateOfBirth = New Global.System.Data.DataColumn("DateOfBirth", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfBirth)
            Me.columnManagingSupervisoryDirectorsRegistrationChamberOfCommerce = New Global.System.Data.DataColumn("ManagingSupervisoryDirectorsRegistrationChamberOfCommerce", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnManagingSupervisoryDirectorsRegistrationChamberOfCommerce)
            Me.columnDirectorType = New Global.System.Data.DataColumn("DirectorType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirectorType)
            Me.columnHighestEducation = New Global.System.Data.DataColumn("HighestEducation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHighestEducation)
            Me.columnRelevantWorkExperience = New Global.System.Data.DataColumn("RelevantWorkExperience", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRelevantWorkExperience)
            Me.columnSpecificationAndOtherRelevantEducation = New Global.System.Data.DataColumn("SpecificationAndOtherRelevantEducation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecificationAndOtherRelevantEducation)
            Me.columnIsVorigePeriode.DefaultValue = CType(false,Boolean)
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

End Class
End Namespace
