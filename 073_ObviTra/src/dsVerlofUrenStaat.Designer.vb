Partial Public Class dsVerlofUrenStaat
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVerlofUrenPerDagDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblVerlofUrenPerDagRow)
        
        Private columnDag01GJN As Global.System.Data.DataColumn
        
        Private columnDag02GJN As Global.System.Data.DataColumn
        
        Private columnDag03GJN As Global.System.Data.DataColumn
        
        Private columnDag04GJN As Global.System.Data.DataColumn
        
        Private columnDag05GJN As Global.System.Data.DataColumn
        
        Private columnDag06GJN As Global.System.Data.DataColumn
        
        Private columnDag07GJN As Global.System.Data.DataColumn
        
        Private columnDag08GJN As Global.System.Data.DataColumn
        
        Private columnDag09GJN As Global.System.Data.DataColumn
        
        Private columnDag10GJN As Global.System.Data.DataColumn
        
        Private columnDag11GJN As Global.System.Data.DataColumn
        
        Private columnDag12GJN As Global.System.Data.DataColumn
        
        Private columnDag13GJN As Global.System.Data.DataColumn
        
        Private columnDag14GJN As Global.System.Data.DataColumn
        
        Private columnDag15GJN As Global.System.Data.DataColumn
        
        Private columnDag16GJN As Global.System.Data.DataColumn
        
        Private columnDag17GJN As Global.System.Data.DataColumn
        
        Private columnDag18GJN As Global.System.Data.DataColumn
        
        Private columnDag19GJN As Global.System.Data.DataColumn
        
        Private columnDag20GJN As Global.System.Data.DataColumn
        
        Private columnDag21GJN As Global.System.Data.DataColumn
        
        Private columnDag22GJN As Global.System.Data.DataColumn
        
        Private columnDag23GJN As Global.System.Data.DataColumn
        
        Private columnDag24GJN As Global.System.Data.DataColumn
        
        Private columnDag25GJN As Global.System.Data.DataColumn
        
        Private columnDag26GJN As Global.System.Data.DataColumn
        
        Private columnDag27GJN As Global.System.Data.DataColumn
        
        Private columnDag28GJN As Global.System.Data.DataColumn
        
        Private columnDag29GJN As Global.System.Data.DataColumn
        
        Private columnDag30GJN As Global.System.Data.DataColumn
        
        Private columnDag31GJN As Global.System.Data.DataColumn
        
        Private columnDag01Dag As Global.System.Data.DataColumn
        
        Private columnDag02Dag As Global.System.Data.DataColumn
        
        Private columnDag03Dag As Global.System.Data.DataColumn
        
        Private columnDag04Dag As Global.System.Data.DataColumn
        
        Private columnDag05Dag As Global.System.Data.DataColumn
        
        Private columnDag06Dag As Global.System.Data.DataColumn
        
        Private columnDag07Dag As Global.System.Data.DataColumn
        
        Private columnDag08Dag As Global.System.Data.DataColumn
        
        Private columnDag09Dag As Global.System.Data.DataColumn
        
        Private columnDag10Dag As Global.System.Data.DataColumn
        
        Private columnDag11Dag As Global.System.Data.DataColumn
        
        Private columnDag12Dag As Global.System.Data.DataColumn
        
        Private columnDag13Dag As Global.System.Data.DataColumn
        
        Private columnDag14Dag As Global.System.Data.DataColumn
        
        Private columnDag15Dag As Global.System.Data.DataColumn
        
        Private columnDag16Dag As Global.System.Data.DataColumn
        
        Private columnDag17Dag As Global.System.Data.DataColumn
        
        Private columnDag18Dag As Global.System.Data.DataColumn
        
        Private columnDag19Dag As Global.System.Data.DataColumn
        
        Private columnDag20Dag As Global.System.Data.DataColumn
        
        Private columnDag21Dag As Global.System.Data.DataColumn
        
        Private columnDag22Dag As Global.System.Data.DataColumn
        
        Private columnDag23Dag As Global.System.Data.DataColumn
        
        Private columnDag24Dag As Global.System.Data.DataColumn
        
        Private columnDag25Dag As Global.System.Data.DataColumn
        
        Private columnDag26Dag As Global.System.Data.DataColumn
        
        Private columnDag27Dag As Global.System.Data.DataColumn
        
        Private columnDag28Dag As Global.System.Data.DataColumn
        
        Private columnDag29Dag As Global.System.Data.DataColumn
        
        Private columnDag30Dag As Global.System.Data.DataColumn
        
        Private columnDag31Dag As Global.System.Data.DataColumn
        
        Private columnPersoneelsID As Global.System.Data.DataColumn
        
        Private columnMaand As Global.System.Data.DataColumn
        
        Private columnWeek As Global.System.Data.DataColumn
        
        Private columnDag As Global.System.Data.DataColumn
        
        Private columnJaar As Global.System.Data.DataColumn
        
        Private columnVerlofType As Global.System.Data.DataColumn
        
        Private columnWerkcode As Global.System.Data.DataColumn
        
        Private columnDag01 As Global.System.Data.DataColumn
        
        Private columnDag02 As Global.System.Data.DataColumn
        
        Private columnDag03 As Global.System.Data.DataColumn
        
        Private columnDag04 As Global.System.Data.DataColumn
        
        Private columnDag05 As Global.System.Data.DataColumn
        
        Private columnDag06 As Global.System.Data.DataColumn
        
        Private columnDag07 As Global.System.Data.DataColumn
        
        Private columnDag08 As Global.System.Data.DataColumn
        
        Private columnDag09 As Global.System.Data.DataColumn
        
        Private columnDag10 As Global.System.Data.DataColumn
        
        Private columnDag11 As Global.System.Data.DataColumn
        
        Private columnDag12 As Global.System.Data.DataColumn
        
        Private columnDag13 As Global.System.Data.DataColumn
        
        Private columnDag14 As Global.System.Data.DataColumn
        
        Private columnDag15 As Global.System.Data.DataColumn
        
        Private columnDag16 As Global.System.Data.DataColumn
        
        Private columnDag17 As Global.System.Data.DataColumn
        
        Private columnDag18 As Global.System.Data.DataColumn
        
        Private columnDag19 As Global.System.Data.DataColumn
        
        Private columnDag20 As Global.System.Data.DataColumn
        
        Private columnDag21 As Global.System.Data.DataColumn
        
        Private columnDag22 As Global.System.Data.DataColumn
        
        Private columnDag23 As Global.System.Data.DataColumn
        
        Private columnDag24 As Global.System.Data.DataColumn
        
        Private columnDag25 As Global.System.Data.DataColumn
        
        Private columnDag26 As Global.System.Data.DataColumn
        
        Private columnDag27 As Global.System.Data.DataColumn
        
        Private columnDag28 As Global.System.Data.DataColumn
        
        Private columnDag29 As Global.System.Data.DataColumn
        
        Private columnDag30 As Global.System.Data.DataColumn
        
        Private columnDag31 As Global.System.Data.DataColumn
        
        Private columnDag01Week As Global.System.Data.DataColumn
        
        Private columnDag02Week As Global.System.Data.DataColumn
        
        Private columnDag03Week As Global.System.Data.DataColumn
        
        Private columnDag04Week As Global.System.Data.DataColumn
        
        Private columnDag05Week As Global.System.Data.DataColumn
        
        Private columnDag06Week As Global.System.Data.DataColumn
        
        Private columnDag07Week As Global.System.Data.DataColumn
        
        Private columnDag08Week As Global.System.Data.DataColumn
        
        Private columnDag09Week As Global.System.Data.DataColumn
        
        Private columnDag10Week As Global.System.Data.DataColumn
        
        Private columnDag11Week As Global.System.Data.DataColumn
        
        Private columnDag12Week As Global.System.Data.DataColumn
        
        Private columnDag13Week As Global.System.Data.DataColumn
        
        Private columnDag14Week As Global.System.Data.DataColumn
        
        Private columnDag15Week As Global.System.Data.DataColumn
        
        Private columnDag16Week As Global.System.Data.DataColumn
        
        Private columnDag17Week As Global.System.Data.DataColumn
        
        Private columnDag18Week As Global.System.Data.DataColumn
        
        Private columnDag19Week As Global.System.Data.DataColumn
        
        Private columnDag20Week As Global.System.Data.DataColumn
        
        Private columnDag21Week As Global.System.Data.DataColumn
        
        Private columnDag22Week As Global.System.Data.DataColumn
        
        Private columnDag23Week As Global.System.Data.DataColumn
        
        Private columnDag24Week As Global.System.Data.DataColumn
        
        Private columnDag25Week As Global.System.Data.DataColumn
        
        Private columnDag26Week As Global.System.Data.DataColumn
        
        Private columnDag27Week As Global.System.Data.DataColumn
        
        Private columnDag28Week As Global.System.Data.DataColumn
        
        Private columnDag29Week As Global.System.Data.DataColumn
        
        Private columnDag30Week As Global.System.Data.DataColumn
        
        Private columnDag31Week As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Dag26WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag26Week
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Dag27WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag27Week
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Dag28WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag28Week
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Dag29WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag29Week
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Dag30WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag30Week
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Dag31WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag31Week
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblVerlofUrenPerDagRow
            Get
                Return CType(Me.Rows(index),tblVerlofUrenPerDagRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblVerlofUrenPerDagRowChanging As tblVerlofUrenPerDagRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblVerlofUrenPerDagRowChanged As tblVerlofUrenPerDagRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblVerlofUrenPerDagRowDeleting As tblVerlofUrenPerDagRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblVerlofUrenPerDagRowDeleted As tblVerlofUrenPerDagRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddtblVerlofUrenPerDagRow(ByVal row As tblVerlofUrenPerDagRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddtblVerlofUrenPerDagRow( _
                    ByVal Dag01GJN As String,  _
                    ByVal Dag02GJN As String,  _
                    ByVal Dag03GJN As String,  _
                    ByVal Dag04GJN As String,  _
                    ByVal Dag05GJN As String,  _
                    ByVal Dag06GJN As String,  _
                    ByVal Dag07GJN As String,  _
                    ByVal Dag08GJN As String,  _
                    ByVal Dag09GJN As String,  _
                    ByVal Dag10GJN As String,  _
                    ByVal Dag11GJN As String,  _
                    ByVal Dag12GJN As String,  _
                    ByVal Dag13GJN As String,  _
                    ByVal Dag14GJN As String,  _
                    ByVal Dag15GJN As String,  _
                    ByVal Dag16GJN As String,  _
                    ByVal Dag17GJN As String,  _
                    ByVal Dag18GJN As String,  _
                    ByVal Dag19GJN As String,  _
                    ByVal Dag20GJN As String,  _
                    ByVal Dag21GJN As String,  _
                    ByVal Dag22GJN As String,  _
                    ByVal Dag23GJN As String,  _
                    ByVal Dag24GJN As String,  _
                    ByVal Dag25GJN As String,  _
                    ByVal Dag26GJN As String,  _
                    ByVal Dag27GJN As String,  _
                    ByVal Dag28GJN As String,  _
                    ByVal Dag29GJN As String,  _
                    ByVal Dag30GJN As String,  _
                    ByVal Dag31GJN As String,  _
                    ByVal Dag01Dag As String,  _
                    ByVal Dag02Dag As String,  _
                    ByVal Dag03Dag As String,  _
                    ByVal Dag04Dag As String,  _
                    ByVal Dag05Dag As String,  _
                    ByVal Dag06Dag As String,  _
                    ByVal Dag07Dag As String,  _
                    ByVal Dag08Dag As String,  _
                    ByVal Dag09Dag As String,  _
                    ByVal Dag10Dag As String,  _
                    ByVal Dag11Dag As String,  _
                    ByVal Dag12Dag As String,  _
                    ByVal Dag13Dag As String,  _
                    ByVal Dag14Dag As String,  _
                    ByVal Dag15Dag As String,  _
                    ByVal Dag16Dag As String,  _
                    ByVal Dag17Dag As String,  _
                    ByVal Dag18Dag As String,  _
                    ByVal Dag19Dag As String,  _
                    ByVal Dag20Dag As String,  _
                    ByVal Dag21Dag As String,  _
                    ByVal Dag22Dag As String,  _
                    ByVal Dag23Dag As String,  _
                    ByVal Dag24Dag As String,  _
                    ByVal Dag25Dag As String,  _
                    ByVal Dag26Dag As String,  _
                    ByVal Dag27Dag As String,  _
                    ByVal Dag28Dag As String,  _
                    ByVal Dag29Dag As String,  _
                    ByVal Dag30Dag As String,  _
                    ByVal Dag31Dag As String,  _
                    ByVal PersoneelsID As String,  _
                    ByVal Maand As String,  _
                    ByVal Week As String,  _
                    ByVal Dag As String,  _
                    ByVal Jaar As String,  _
                    ByVal VerlofType As String,  _
                    ByVal Werkcode As String,  _
                    ByVal Dag01 As String,  _
                    ByVal Dag02 As String,  _
                    ByVal Dag03 As String,  _
                    ByVal Dag04 As String,  _
                    ByVal Dag05 As String,  _
                    ByVal Dag06 As String,  _
                    ByVal Dag07 As String,  _
                    ByVal Dag08 As String,  _
                    ByVal Dag09 As String,  _
                    ByVal Dag10 As String,  _
                    ByVal Dag11 As String,  _
                    ByVal Dag12 As String,  _
                    ByVal Dag13 As String,  _
                    ByVal Dag14 As String,  _
                    ByVal Dag15 As String,  _
                    ByVal Dag16 As String,  _
                    ByVal Dag17 As String,  _
                    ByVal Dag18 As String,  _
                    ByVal Dag19 As String,  _
                    ByVal Dag20 As String,  _
                    ByVal Dag21 As String,  _
                    ByVal Dag22 As String,  _
                    ByVal Dag23 As String,  _
                    ByVal Dag24 As String,  _
                    ByVal Dag25 As String,  _
                    ByVal Dag26 As String,  _
                    ByVal Dag27 As String,  _
                    ByVal Dag28 As String,  _
                    ByVal Dag29 As String,  _
                    ByVal Dag30 As String,  _
                    ByVal Dag31 As String,  _
                    ByVal Dag01Week As String,  _
                    ByVal Dag02Week As String,  _
                    ByVal Dag03Week As String,  _
                    ByVal Dag04Week As String,  _
                    ByVal Dag05Week As String,  _
                    ByVal Dag06Week As String,  _
                    ByVal Dag07Week As String,  _
                    ByVal Dag08Week As String,  _
                    ByVal Dag09Week As String,  _
                    ByVal Dag10Week As String,  _
                    ByVal Dag11Week As String,  _
                    ByVal Dag12Week As String,  _
                    ByVal Dag13Week As String,  _
                    ByVal Dag14Week As String,  _
                    ByVal Dag15Week As String,  _
                    ByVal Dag16Week As String,  _
                    ByVal Dag17Week As String,  _
                    ByVal Dag18Week As String,  _
                    ByVal Dag19Week As String,  _
                    ByVal Dag20Week As String,  _
                    ByVal Dag21Week As String,  _
                    ByVal Dag22Week As String,  _
                    ByVal Dag23Week As String,  _
                    ByVal Dag24Week As String,  _
                    ByVal Dag25Week As String,  _
                    ByVal Dag26Week As String,  _
                    ByVal Dag27Week As String,  _
                    ByVal Dag28Week As String,  _
                    ByVal Dag29Week As String,  _
                    ByVal Dag30Week As String,  _
                    ByVal Dag31Week As String) As tblVerlofUrenPerDagRow
            Dim rowtblVerlofUrenPerDagRow As tblVerlofUrenPerDagRow = CType(Me.NewRow,tblVerlofUrenPerDagRow)
            Dim columnValuesArray() As Object = New Object() {Dag01GJN, Dag02GJN, Dag03GJN, Dag04GJN, Dag05GJN, Dag06GJN, Dag07GJN, Dag08GJN, Dag09GJN, Dag10GJN, Dag11GJN, Dag12GJN, Dag13GJN, Dag14GJN, Dag15GJN, Dag16GJN, Dag17GJN, Dag18GJN, Dag19GJN, Dag20GJN, Dag21GJN, Dag22GJN, Dag23GJN, Dag24GJN, Dag25GJN, Dag26GJN, Dag27GJN, Dag28GJN, Dag29GJN, Dag30GJN, Dag31GJN, Dag01Dag, Dag02Dag, Dag03Dag, Dag04Dag, Dag05Dag, Dag06Dag, Dag07Dag, Dag08Dag, Dag09Dag, Dag10Dag, Dag11Dag, Dag12Dag, Dag13Dag, Dag14Dag, Dag15Dag, Dag16Dag, Dag17Dag, Dag18Dag, Dag19Dag, Dag20Dag, Dag21Dag, Dag22Dag, Dag23Dag, Dag24Dag, Dag25Dag, Dag26Dag, Dag27Dag, Dag28Dag, Dag29Dag, Dag30Dag, Dag31Dag, PersoneelsID, Maand, Week, Dag, Jaar, VerlofType, Werkcode, Dag01, Dag02, Dag03, Dag04, Dag05, Dag06, Dag07, Dag08, Dag09, Dag10, Dag11, Dag12, Dag13, Dag14, Dag15, Dag16, Dag17, Dag18, Dag19, Dag20, Dag21, Dag22, Dag23, Dag24, Dag25, Dag26, Dag27, Dag28, Dag29, Dag30, Dag31, Dag01Week, Dag02Week, Dag03Week, Dag04Week, Dag05Week, Dag06Week, Dag07Week, Dag08Week, Dag09Week, Dag10Week, Dag11Week, Dag12Week, Dag13Week, Dag14Week, Dag15Week, Dag16Week, Dag17Week, Dag18Week, Dag19Week, Dag20Week, Dag21Week, Dag22Week, Dag23Week, Dag24Week, Dag25Week, Dag26Week, Dag27Week, Dag28Week, Dag29Week, Dag30Week, Dag31Week}
            rowtblVerlofUrenPerDagRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblVerlofUrenPerDagRow)
            Return rowtblVerlofUrenPerDagRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblVerlofUrenPerDagDataTable = CType(MyBase.Clone,tblVerlofUrenPerDagDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblVerlofUrenPerDagDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnDag01GJN = MyBase.Columns("Dag01GJN")
            Me.columnDag02GJN = MyBase.Columns("Dag02GJN")
            Me.columnDag03GJN = MyBase.Columns("Dag03GJN")
            Me.columnDag04GJN = MyBase.Columns("Dag04GJN")
            Me.columnDag05GJN = MyBase.Columns("Dag05GJN")
            Me.columnDag06GJN = MyBase.Columns("Dag06GJN")
            Me.columnDag07GJN = MyBase.Columns("Dag07GJN")
            Me.columnDag08GJN = MyBase.Columns("Dag08GJN")
            Me.columnDag09GJN = MyBase.Columns("Dag09GJN")
            Me.columnDag10GJN = MyBase.Columns("Dag10GJN")
            Me.columnDag11GJN = MyBase.Columns("Dag11GJN")
            Me.columnDag12GJN = MyBase.Columns("Dag12GJN")
            Me.columnDag13GJN = MyBase.Columns("Dag13GJN")
            Me.columnDag14GJN = MyBase.Columns("Dag14GJN")
            Me.columnDag15GJN = MyBase.Columns("Dag15GJN")
            Me.columnDag16GJN = MyBase.Columns("Dag16GJN")
            Me.columnDag17GJN = MyBase.Columns("Dag17GJN")
            Me.columnDag18GJN = MyBase.Columns("Dag18GJN")
            Me.columnDag19GJN = MyBase.Columns("Dag19GJN")
            Me.columnDag20GJN = MyBase.Columns("Dag20GJN")
            Me.columnDag21GJN = MyBase.Columns("Dag21GJN")
            Me.columnDag22GJN = MyBase.Columns("Dag22GJN")
            Me.columnDag23GJN = MyBase.Columns("Dag23GJN")
            Me.columnDag24GJN = MyBase.Columns("Dag24GJN")
            Me.columnDag25GJN = MyBase.Columns("Dag25GJN")
            Me.columnDag26GJN = MyBase.Columns("Dag26GJN")
            Me.columnDag27GJN = MyBase.Columns("Dag27GJN")
            Me.columnDag28GJN = MyBase.Columns("Dag28GJN")
            Me.columnDag29GJN = MyBase.Columns("Dag29GJN")
            Me.columnDag30GJN = MyBase.Columns("Dag30GJN")
            Me.columnDag31GJN = MyBase.Columns("Dag31GJN")
            Me.columnDag01Dag = MyBase.Columns("Dag01Dag")
            Me.columnDag02Dag = MyBase.Columns("Dag02Dag")
            Me.columnDag03Dag = MyBase.Columns("Dag03Dag")
            Me.columnDag04Dag = MyBase.Columns("Dag04Dag")
            Me.columnDag05Dag = MyBase.Columns("Dag05Dag")
            Me.columnDag06Dag = MyBase.Columns("Dag06Dag")
            Me.columnDag07Dag = MyBase.Columns("Dag07Dag")
            Me.columnDag08Dag = MyBase.Columns("Dag08Dag")
            Me.columnDag09Dag = MyBase.Columns("Dag09Dag")
            Me.columnDag10Dag = MyBase.Columns("Dag10Dag")
            Me.columnDag11Dag = MyBase.Columns("Dag11Dag")
            Me.columnDag12Dag = MyBase.Columns("Dag12Dag")
            Me.columnDag13Dag = MyBase.Columns("Dag13Dag")
            Me.columnDag14Dag = MyBase.Columns("Dag14Dag")
            Me.columnDag15Dag = MyBase.Columns("Dag15Dag")
            Me.columnDag16Dag = MyBase.Columns("Dag16Dag")
            Me.columnDag17Dag = MyBase.Columns("Dag17Dag")
            Me.columnDag18Dag = MyBase.Columns("Dag18Dag")
            Me.columnDag19Dag = MyBase.Columns("Dag19Dag")
            Me.columnDag20Dag = MyBase.Columns("Dag20Dag")
            Me.columnDag21Dag = MyBase.Columns("Dag21Dag")
            Me.columnDag22Dag = MyBase.Columns("Dag22Dag")
            Me.columnDag23Dag = MyBase.Columns("Dag23Dag")
            Me.columnDag24Dag = MyBase.Columns("Dag24Dag")
            Me.columnDag25Dag = MyBase.Columns("Dag25Dag")
            Me.columnDag26Dag = MyBase.Columns("Dag26Dag")
            Me.columnDag27Dag = MyBase.Columns("Dag27Dag")
            Me.columnDag28Dag = MyBase.Columns("Dag28Dag")
            Me.columnDag29Dag = MyBase.Columns("Dag29Dag")
            Me.columnDag30Dag = MyBase.Columns("Dag30Dag")
            Me.columnDag31Dag = MyBase.Columns("Dag31Dag")
            Me.columnPersoneelsID = MyBase.Columns("PersoneelsID")
            Me.columnMaand = MyBase.Columns("Maand")
            Me.columnWeek = MyBase.Columns("Week")
            Me.columnDag = MyBase.Columns("Dag")
            Me.columnJaar = MyBase.Columns("Jaar")
            Me.columnVerlofType = MyBase.Columns("VerlofType")
            Me.columnWerkcode = MyBase.Columns("Werkcode")
            Me.columnDag01 = MyBase.Columns("Dag01")
            Me.columnDag02 = MyBase.Columns("Dag02")
            Me.columnDag03 = MyBase.Columns("Dag03")
            Me.columnDag04 = MyBase.Columns("Dag04")
            Me.columnDag05 = MyBase.Columns("Dag05")
            Me.columnDag06 = MyBase.Columns("Dag06")
            Me.columnDag07 = MyBase.Columns("Dag07")
            Me.columnDag08 = MyBase.Columns("Dag08")
            Me.columnDag09 = MyBase.Columns("Dag09")
            Me.columnDag10 = MyBase.Columns("Dag10")
            Me.columnDag11 = MyBase.Columns("Dag11")
            Me.columnDag12 = MyBase.Columns("Dag12")
            Me.columnDag13 = MyBase.Columns("Dag13")
            Me.columnDag14 = MyBase.Columns("Dag14")
            Me.columnDag15 = MyBase.Columns("Dag15")
            Me.columnDag16 = MyBase.Columns("Dag16")
            Me.columnDag17 = MyBase.Columns("Dag17")
            Me.columnDag18 = MyBase.Columns("Dag18")
            Me.columnDag19 = MyBase.Columns("Dag19")
            Me.columnDag20 = MyBase.Columns("Dag20")
            Me.columnDag21 = MyBase.Columns("Dag21")
            Me.columnDag22 = MyBase.Columns("Dag22")
            Me.columnDag23 = MyBase.Columns("Dag23")
            Me.columnDag24 = MyBase.Columns("Dag24")
            Me.columnDag25 = MyBase.Columns("Dag25")
            Me.columnDag26 = MyBase.Columns("Dag26")
            Me.columnDag27 = MyBase.Columns("Dag27")
            Me.columnDag28 = MyBase.Columns("Dag28")
            Me.columnDag29 = MyBase.Columns("Dag29")
            Me.columnDag30 = MyBase.Columns("Dag30")
            Me.columnDag31 = MyBase.Columns("Dag31")
            Me.columnDag01Week = MyBase.Columns("Dag01Week")
            Me.columnDag02Week = MyBase.Columns("Dag02Week")
            Me.columnDag03Week = MyBase.Columns("Dag03Week")
            Me.columnDag04Week = MyBase.Columns("Dag04Week")
            Me.columnDag05Week = MyBase.Columns("Dag05Week")
            Me.columnDag06Week = MyBase.Columns("Dag06Week")
            Me.columnDag07Week = MyBase.Columns("Dag07Week")
            Me.columnDag08Week = MyBase.Columns("Dag08Week")
            Me.columnDag09Week = MyBase.Columns("Dag09Week")
            Me.columnDag10Week = MyBase.Columns("Dag10Week")
            Me.columnDag11Week = MyBase.Columns("Dag11Week")
            Me.columnDag12Week = MyBase.Columns("Dag12Week")
            Me.columnDag13Week = MyBase.Columns("Dag13Week")
            Me.columnDag14Week = MyBase.Columns("Dag14Week")
            Me.columnDag15Week = MyBase.Columns("Dag15Week")
            Me.columnDag16Week = MyBase.Columns("Dag16Week")
            Me.columnDag17Week = MyBase.Columns("Dag17Week")
            Me.columnDag18Week = MyBase.Columns("Dag18Week")
            Me.columnDag19Week = MyBase.Columns("Dag19Week")
            Me.columnDag20Week = MyBase.Columns("Dag20Week")
            Me.columnDag21Week = MyBase.Columns("Dag21Week")
            Me.columnDag22Week = MyBase.Columns("Dag22Week")
            Me.columnDag23Week = MyBase.Columns("Dag23Week")
            Me.columnDag24Week = MyBase.Columns("Dag24Week")
            Me.columnDag25Week = MyBase.Columns("Dag25Week")
            Me.columnDag26Week = MyBase.Columns("Dag26Week")
            Me.columnDag27Week = MyBase.Columns("Dag27Week")
            Me.columnDag28Week = MyBase.Columns("Dag28Week")
            Me.columnDag29Week = MyBase.Columns("Dag29Week")
            Me.columnDag30Week = MyBase.Columns("Dag30Week")
            Me.columnDag31Week = MyBase.Columns("Dag31Week")
        End Sub
        
    End Class
    
End Class
