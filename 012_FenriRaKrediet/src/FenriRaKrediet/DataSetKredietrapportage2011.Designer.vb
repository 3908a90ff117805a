Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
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
            If (Not (ds.Tables("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable(ds.Tables("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode")))
            End If
            If (Not (ds.Tables("virtualPMdtWenvVorigePeriode")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtWenvVorigePeriodeDataTable(ds.Tables("virtualPMdtWenvVorigePeriode")))
            End If
            If (Not (ds.Tables("virtualPMdtBalansVorigePeriode")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtBalansVorigePeriodeDataTable(ds.Tables("virtualPMdtBalansVorigePeriode")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable(ds.Tables("virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable(ds.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalansVorigePeriode")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansVorigePeriodeDataTable(ds.Tables("virtualPMdtToelichtingBalansVorigePeriode")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingWenvVorigePeriode")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingWenvVorigePeriodeDataTable(ds.Tables("virtualPMdtToelichtingWenvVorigePeriode")))
            End If
            If (Not (ds.Tables("virtualPMdtToelichtingBalansMeervoudigVorigePeriode")) Is Nothing) Then
                MyBase.Tables.Add(New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable(ds.Tables("virtualPMdtToelichtingBalansMeervoudigVorigePeriode")))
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
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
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
        Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode = CType(MyBase.Tables("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode"),virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode.InitVars
            End If
        End If
        Me.tablevirtualPMdtWenvVorigePeriode = CType(MyBase.Tables("virtualPMdtWenvVorigePeriode"),virtualPMdtWenvVorigePeriodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtWenvVorigePeriode) Is Nothing) Then
                Me.tablevirtualPMdtWenvVorigePeriode.InitVars
            End If
        End If
        Me.tablevirtualPMdtBalansVorigePeriode = CType(MyBase.Tables("virtualPMdtBalansVorigePeriode"),virtualPMdtBalansVorigePeriodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtBalansVorigePeriode) Is Nothing) Then
                Me.tablevirtualPMdtBalansVorigePeriode.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode = CType(MyBase.Tables("virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode"),virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode = CType(MyBase.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode"),virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalansVorigePeriode = CType(MyBase.Tables("virtualPMdtToelichtingBalansVorigePeriode"),virtualPMdtToelichtingBalansVorigePeriodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansVorigePeriode) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansVorigePeriode.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingWenvVorigePeriode = CType(MyBase.Tables("virtualPMdtToelichtingWenvVorigePeriode"),virtualPMdtToelichtingWenvVorigePeriodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingWenvVorigePeriode) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InitVars
            End If
        End If
        Me.tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode = CType(MyBase.Tables("virtualPMdtToelichtingBalansMeervoudigVorigePeriode"),virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode) Is Nothing) Then
                Me.tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DataSetKredietrapportage2011"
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
        Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode = New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode)
        Me.tablevirtualPMdtWenvVorigePeriode = New virtualPMdtWenvVorigePeriodeDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtWenvVorigePeriode)
        Me.tablevirtualPMdtBalansVorigePeriode = New virtualPMdtBalansVorigePeriodeDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtBalansVorigePeriode)
        Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode = New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode)
        Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode = New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode)
        Me.tablevirtualPMdtToelichtingBalansVorigePeriode = New virtualPMdtToelichtingBalansVorigePeriodeDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansVorigePeriode)
        Me.tablevirtualPMdtToelichtingWenvVorigePeriode = New virtualPMdtToelichtingWenvVorigePeriodeDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingWenvVorigePeriode)
        Me.tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode = New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable()
        MyBase.Tables.Add(Me.tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtKrediet() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtAlgemeen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtBalans() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtWenv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtGrondslagen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingBalans() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingBalansMeervoudig() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingWenv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingWenvMeervoudig() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtOverigeToelichtingen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtOverigeToelichtingenMeervoudig() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtOverigeGegevens() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtWenvVorigePeriode() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtBalansVorigePeriode() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode() As Boolean
        Return false
    End Function
    
End Class
End Namespace
