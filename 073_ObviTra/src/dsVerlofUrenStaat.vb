' Defines the column layout and row handling of the tblVerlofUrenPerDag table inside the typed
' dsVerlofUrenStaat DataSet. InitClass builds 131 String columns in a fixed order: four groups of
' 31 per-day columns, with seven single columns between the second and third group.
' NewtblVerlofUrenPerDagRow depends on NewRowFromBuilder, so every row the table creates is a
' tblVerlofUrenPerDagRow, and that is what lets the three OnRow overrides cast e.Row without
' checking it. Each override lets the base DataTable raise its own event first and then raises the
' typed event, but only when a handler is attached. The Imports line lets the nested types be
' named without the dsVerlofUrenStaat prefix.
Imports ObviTra.dsVerlofUrenStaat

Partial Public Class dsVerlofUrenStaat
    Inherits DataSet

    Partial Public Class tblVerlofUrenPerDagDataTable
        Inherits TypedTableBase(Of tblVerlofUrenPerDagRow)

        ''' <summary>
        ''' InitClass creates every column, and the order of its Columns.Add calls fixes each
        ''' column's ordinal, so code that reads cells by index depends on this exact sequence. Day
        ''' NN sits at ordinal NN-1 in the GJN group, 30+NN in the Dag group, 68+NN in the
        ''' unsuffixed group and 99+NN in the Week group. For day 5 that gives 4, 35, 73 and 104.
        ''' InitClass must run once per table instance: a second call would add a column named
        ''' Dag01GJN again, and Columns.Add rejects that with a DuplicateNameException.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Private Sub InitClass()
            ' Each column has type String and no expression (Nothing), so it stores values instead
            ' of computing them, and MappingType.Element makes WriteXml write it as a child
            ' element of the row. No DefaultValue is set and AllowDBNull keeps its default, so a
            ' new row holds DBNull in all 131 columns until a value is assigned. Because the type
            ' is String, sorting compares text: "10" orders before "9", and numbers must be parsed
            ' before they can be summed.
            Me.columnDag01GJN = New DataColumn("Dag01GJN", GetType(String), Nothing, MappingType.Element)
            ' Adding the column to MyBase.Columns is what attaches it to this table. The field
            ' assigned just above only keeps a direct reference for typed access, and both must
            ' point at the same object.
            MyBase.Columns.Add(Me.columnDag01GJN)
            Me.columnDag02GJN = New DataColumn("Dag02GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag02GJN)
            Me.columnDag03GJN = New DataColumn("Dag03GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag03GJN)
            Me.columnDag04GJN = New DataColumn("Dag04GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag04GJN)
            Me.columnDag05GJN = New DataColumn("Dag05GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag05GJN)
            Me.columnDag06GJN = New DataColumn("Dag06GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag06GJN)
            Me.columnDag07GJN = New DataColumn("Dag07GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag07GJN)
            Me.columnDag08GJN = New DataColumn("Dag08GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag08GJN)
            Me.columnDag09GJN = New DataColumn("Dag09GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag09GJN)
            Me.columnDag10GJN = New DataColumn("Dag10GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag10GJN)
            Me.columnDag11GJN = New DataColumn("Dag11GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag11GJN)
            Me.columnDag12GJN = New DataColumn("Dag12GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag12GJN)
            Me.columnDag13GJN = New DataColumn("Dag13GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag13GJN)
            Me.columnDag14GJN = New DataColumn("Dag14GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag14GJN)
            Me.columnDag15GJN = New DataColumn("Dag15GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag15GJN)
            Me.columnDag16GJN = New DataColumn("Dag16GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag16GJN)
            Me.columnDag17GJN = New DataColumn("Dag17GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag17GJN)
            Me.columnDag18GJN = New DataColumn("Dag18GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag18GJN)
            Me.columnDag19GJN = New DataColumn("Dag19GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag19GJN)
            Me.columnDag20GJN = New DataColumn("Dag20GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag20GJN)
            Me.columnDag21GJN = New DataColumn("Dag21GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag21GJN)
            Me.columnDag22GJN = New DataColumn("Dag22GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag22GJN)
            Me.columnDag23GJN = New DataColumn("Dag23GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag23GJN)
            Me.columnDag24GJN = New DataColumn("Dag24GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag24GJN)
            Me.columnDag25GJN = New DataColumn("Dag25GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag25GJN)
            Me.columnDag26GJN = New DataColumn("Dag26GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag26GJN)
            Me.columnDag27GJN = New DataColumn("Dag27GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag27GJN)
            Me.columnDag28GJN = New DataColumn("Dag28GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag28GJN)
            Me.columnDag29GJN = New DataColumn("Dag29GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag29GJN)
            Me.columnDag30GJN = New DataColumn("Dag30GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag30GJN)
            ' All 31 day columns exist in every table, even when fewer are needed. The table never
            ' blanks or hides any of them, so that handling has to happen where rows are filled or
            ' shown.
            Me.columnDag31GJN = New DataColumn("Dag31GJN", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag31GJN)
            ' The second group of 31 columns, Dag01Dag to Dag31Dag, takes ordinals 31 to 61. Like
            ' the first group, their names carry a suffix, so the caption set further down is the
            ' text a caption-driven view shows for them.
            Me.columnDag01Dag = New DataColumn("Dag01Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag01Dag)
            Me.columnDag02Dag = New DataColumn("Dag02Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag02Dag)
            Me.columnDag03Dag = New DataColumn("Dag03Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag03Dag)
            Me.columnDag04Dag = New DataColumn("Dag04Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag04Dag)
            Me.columnDag05Dag = New DataColumn("Dag05Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag05Dag)
            Me.columnDag06Dag = New DataColumn("Dag06Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag06Dag)
            Me.columnDag07Dag = New DataColumn("Dag07Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag07Dag)
            Me.columnDag08Dag = New DataColumn("Dag08Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag08Dag)
            Me.columnDag09Dag = New DataColumn("Dag09Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag09Dag)
            Me.columnDag10Dag = New DataColumn("Dag10Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag10Dag)
            Me.columnDag11Dag = New DataColumn("Dag11Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag11Dag)
            Me.columnDag12Dag = New DataColumn("Dag12Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag12Dag)
            Me.columnDag13Dag = New DataColumn("Dag13Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag13Dag)
            Me.columnDag14Dag = New DataColumn("Dag14Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag14Dag)
            Me.columnDag15Dag = New DataColumn("Dag15Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag15Dag)
            Me.columnDag16Dag = New DataColumn("Dag16Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag16Dag)
            Me.columnDag17Dag = New DataColumn("Dag17Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag17Dag)
            Me.columnDag18Dag = New DataColumn("Dag18Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag18Dag)
            Me.columnDag19Dag = New DataColumn("Dag19Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag19Dag)
            Me.columnDag20Dag = New DataColumn("Dag20Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag20Dag)
            Me.columnDag21Dag = New DataColumn("Dag21Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag21Dag)
            Me.columnDag22Dag = New DataColumn("Dag22Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag22Dag)
            Me.columnDag23Dag = New DataColumn("Dag23Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag23Dag)
            Me.columnDag24Dag = New DataColumn("Dag24Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag24Dag)
            Me.columnDag25Dag = New DataColumn("Dag25Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag25Dag)
            Me.columnDag26Dag = New DataColumn("Dag26Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag26Dag)
            Me.columnDag27Dag = New DataColumn("Dag27Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag27Dag)
            Me.columnDag28Dag = New DataColumn("Dag28Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag28Dag)
            Me.columnDag29Dag = New DataColumn("Dag29Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag29Dag)
            Me.columnDag30Dag = New DataColumn("Dag30Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag30Dag)
            Me.columnDag31Dag = New DataColumn("Dag31Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag31Dag)
            ' Seven single columns sit between the second and third day groups, from PersoneelsID
            ' at ordinal 62 to Werkcode at 68. They are strings like all the others, so in a text
            ' comparison a Maand or Jaar stored as "2" and one stored as "02" are different
            ' values.
            Me.columnPersoneelsID = New DataColumn("PersoneelsID", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnPersoneelsID)
            Me.columnMaand = New DataColumn("Maand", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnMaand)
            ' This single Week column is separate from the per-day Dag01Week to Dag31Week group
            ' added later. Lookups match the whole name, so Columns("Week") and
            ' Columns("Dag01Week") are unrelated columns.
            Me.columnWeek = New DataColumn("Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnWeek)
            ' The single Dag column shares its name with the prefix of every per-day column but is
            ' its own field. Columns("Dag") returns only this column.
            Me.columnDag = New DataColumn("Dag", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag)
            Me.columnJaar = New DataColumn("Jaar", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnJaar)
            ' VerlofType and Werkcode close the block of single columns, so Werkcode at ordinal 68
            ' is the last column before the unsuffixed day group starts at 69.
            Me.columnVerlofType = New DataColumn("VerlofType", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnVerlofType)
            Me.columnWerkcode = New DataColumn("Werkcode", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnWerkcode)
            ' The third group, Dag01 to Dag31 with no suffix, takes ordinals 69 to 99. These are
            ' the only day columns that get no Caption assignment below. DataColumn.Caption falls
            ' back to ColumnName when unset, so each one still shows the caption DagNN, the same
            ' text given to the three suffixed groups.
            Me.columnDag01 = New DataColumn("Dag01", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag01)
            Me.columnDag02 = New DataColumn("Dag02", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag02)
            Me.columnDag03 = New DataColumn("Dag03", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag03)
            Me.columnDag04 = New DataColumn("Dag04", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag04)
            Me.columnDag05 = New DataColumn("Dag05", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag05)
            Me.columnDag06 = New DataColumn("Dag06", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag06)
            Me.columnDag07 = New DataColumn("Dag07", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag07)
            Me.columnDag08 = New DataColumn("Dag08", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag08)
            Me.columnDag09 = New DataColumn("Dag09", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag09)
            Me.columnDag10 = New DataColumn("Dag10", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag10)
            Me.columnDag11 = New DataColumn("Dag11", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag11)
            Me.columnDag12 = New DataColumn("Dag12", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag12)
            Me.columnDag13 = New DataColumn("Dag13", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag13)
            Me.columnDag14 = New DataColumn("Dag14", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag14)
            Me.columnDag15 = New DataColumn("Dag15", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag15)
            Me.columnDag16 = New DataColumn("Dag16", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag16)
            Me.columnDag17 = New DataColumn("Dag17", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag17)
            Me.columnDag18 = New DataColumn("Dag18", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag18)
            Me.columnDag19 = New DataColumn("Dag19", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag19)
            Me.columnDag20 = New DataColumn("Dag20", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag20)
            Me.columnDag21 = New DataColumn("Dag21", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag21)
            Me.columnDag22 = New DataColumn("Dag22", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag22)
            Me.columnDag23 = New DataColumn("Dag23", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag23)
            Me.columnDag24 = New DataColumn("Dag24", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag24)
            Me.columnDag25 = New DataColumn("Dag25", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag25)
            Me.columnDag26 = New DataColumn("Dag26", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag26)
            Me.columnDag27 = New DataColumn("Dag27", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag27)
            Me.columnDag28 = New DataColumn("Dag28", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag28)
            Me.columnDag29 = New DataColumn("Dag29", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag29)
            Me.columnDag30 = New DataColumn("Dag30", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag30)
            Me.columnDag31 = New DataColumn("Dag31", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag31)
            ' The fourth and last group, Dag01Week to Dag31Week, takes ordinals 100 to 130, for
            ' 131 columns in total. Inserting a column anywhere above this point shifts the
            ' ordinal of every later column, so index-based readers must change with it.
            Me.columnDag01Week = New DataColumn("Dag01Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag01Week)
            Me.columnDag02Week = New DataColumn("Dag02Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag02Week)
            Me.columnDag03Week = New DataColumn("Dag03Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag03Week)
            Me.columnDag04Week = New DataColumn("Dag04Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag04Week)
            Me.columnDag05Week = New DataColumn("Dag05Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag05Week)
            Me.columnDag06Week = New DataColumn("Dag06Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag06Week)
            Me.columnDag07Week = New DataColumn("Dag07Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag07Week)
            Me.columnDag08Week = New DataColumn("Dag08Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag08Week)
            Me.columnDag09Week = New DataColumn("Dag09Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag09Week)
            Me.columnDag10Week = New DataColumn("Dag10Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag10Week)
            Me.columnDag11Week = New DataColumn("Dag11Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag11Week)
            Me.columnDag12Week = New DataColumn("Dag12Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag12Week)
            Me.columnDag13Week = New DataColumn("Dag13Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag13Week)
            Me.columnDag14Week = New DataColumn("Dag14Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag14Week)
            Me.columnDag15Week = New DataColumn("Dag15Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag15Week)
            Me.columnDag16Week = New DataColumn("Dag16Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag16Week)
            Me.columnDag17Week = New DataColumn("Dag17Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag17Week)
            Me.columnDag18Week = New DataColumn("Dag18Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag18Week)
            Me.columnDag19Week = New DataColumn("Dag19Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag19Week)
            Me.columnDag20Week = New DataColumn("Dag20Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag20Week)
            Me.columnDag21Week = New DataColumn("Dag21Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag21Week)
            Me.columnDag22Week = New DataColumn("Dag22Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag22Week)
            Me.columnDag23Week = New DataColumn("Dag23Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag23Week)
            Me.columnDag24Week = New DataColumn("Dag24Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag24Week)
            Me.columnDag25Week = New DataColumn("Dag25Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag25Week)
            Me.columnDag26Week = New DataColumn("Dag26Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag26Week)
            Me.columnDag27Week = New DataColumn("Dag27Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag27Week)
            Me.columnDag28Week = New DataColumn("Dag28Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag28Week)
            Me.columnDag29Week = New DataColumn("Dag29Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag29Week)
            Me.columnDag30Week = New DataColumn("Dag30Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag30Week)
            ' Dag31Week is the final Columns.Add. The caption assignments that follow only change
            ' display text; they do not alter ordinals, names or stored data.
            Me.columnDag31Week = New DataColumn("Dag31Week", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnDag31Week)
            ' Captions are set after all columns exist. The GJN group gets the bare day name, so
            ' Dag05GJN is labelled Dag05. Together with the Dag and Week groups below and the
            ' unset caption of the plain Dag05 column, four columns end up labelled Dag05. Code
            ' that finds a column by caption instead of ColumnName can pick the wrong one, while
            ' Columns("Dag05") by name still returns only the unsuffixed column.
            Me.columnDag01GJN.Caption = "Dag01"
            Me.columnDag02GJN.Caption = "Dag02"
            Me.columnDag03GJN.Caption = "Dag03"
            Me.columnDag04GJN.Caption = "Dag04"
            Me.columnDag05GJN.Caption = "Dag05"
            Me.columnDag06GJN.Caption = "Dag06"
            Me.columnDag07GJN.Caption = "Dag07"
            Me.columnDag08GJN.Caption = "Dag08"
            Me.columnDag09GJN.Caption = "Dag09"
            Me.columnDag10GJN.Caption = "Dag10"
            Me.columnDag11GJN.Caption = "Dag11"
            Me.columnDag12GJN.Caption = "Dag12"
            Me.columnDag13GJN.Caption = "Dag13"
            Me.columnDag14GJN.Caption = "Dag14"
            Me.columnDag15GJN.Caption = "Dag15"
            Me.columnDag16GJN.Caption = "Dag16"
            Me.columnDag17GJN.Caption = "Dag17"
            Me.columnDag18GJN.Caption = "Dag18"
            Me.columnDag19GJN.Caption = "Dag19"
            Me.columnDag20GJN.Caption = "Dag20"
            Me.columnDag21GJN.Caption = "Dag21"
            Me.columnDag22GJN.Caption = "Dag22"
            Me.columnDag23GJN.Caption = "Dag23"
            Me.columnDag24GJN.Caption = "Dag24"
            Me.columnDag25GJN.Caption = "Dag25"
            Me.columnDag26GJN.Caption = "Dag26"
            Me.columnDag27GJN.Caption = "Dag27"
            Me.columnDag28GJN.Caption = "Dag28"
            Me.columnDag29GJN.Caption = "Dag29"
            Me.columnDag30GJN.Caption = "Dag30"
            Me.columnDag31GJN.Caption = "Dag31"
            ' The Dag group is labelled the same way, dropping its suffix: Dag12Dag shows as
            ' Dag12, the same as Dag12GJN and Dag12Week.
            Me.columnDag01Dag.Caption = "Dag01"
            Me.columnDag02Dag.Caption = "Dag02"
            Me.columnDag03Dag.Caption = "Dag03"
            Me.columnDag04Dag.Caption = "Dag04"
            Me.columnDag05Dag.Caption = "Dag05"
            Me.columnDag06Dag.Caption = "Dag06"
            Me.columnDag07Dag.Caption = "Dag07"
            Me.columnDag08Dag.Caption = "Dag08"
            Me.columnDag09Dag.Caption = "Dag09"
            Me.columnDag10Dag.Caption = "Dag10"
            Me.columnDag11Dag.Caption = "Dag11"
            Me.columnDag12Dag.Caption = "Dag12"
            Me.columnDag13Dag.Caption = "Dag13"
            Me.columnDag14Dag.Caption = "Dag14"
            Me.columnDag15Dag.Caption = "Dag15"
            Me.columnDag16Dag.Caption = "Dag16"
            Me.columnDag17Dag.Caption = "Dag17"
            Me.columnDag18Dag.Caption = "Dag18"
            Me.columnDag19Dag.Caption = "Dag19"
            Me.columnDag20Dag.Caption = "Dag20"
            Me.columnDag21Dag.Caption = "Dag21"
            Me.columnDag22Dag.Caption = "Dag22"
            Me.columnDag23Dag.Caption = "Dag23"
            Me.columnDag24Dag.Caption = "Dag24"
            Me.columnDag25Dag.Caption = "Dag25"
            Me.columnDag26Dag.Caption = "Dag26"
            Me.columnDag27Dag.Caption = "Dag27"
            Me.columnDag28Dag.Caption = "Dag28"
            Me.columnDag29Dag.Caption = "Dag29"
            Me.columnDag30Dag.Caption = "Dag30"
            Me.columnDag31Dag.Caption = "Dag31"
            ' The Week group follows the same rule, ending with Dag31Week captioned Dag31. As a
            ' result, each day number from 01 to 31 has one caption shared by all four of its
            ' columns.
            Me.columnDag01Week.Caption = "Dag01"
            Me.columnDag02Week.Caption = "Dag02"
            Me.columnDag03Week.Caption = "Dag03"
            Me.columnDag04Week.Caption = "Dag04"
            Me.columnDag05Week.Caption = "Dag05"
            Me.columnDag06Week.Caption = "Dag06"
            Me.columnDag07Week.Caption = "Dag07"
            Me.columnDag08Week.Caption = "Dag08"
            Me.columnDag09Week.Caption = "Dag09"
            Me.columnDag10Week.Caption = "Dag10"
            Me.columnDag11Week.Caption = "Dag11"
            Me.columnDag12Week.Caption = "Dag12"
            Me.columnDag13Week.Caption = "Dag13"
            Me.columnDag14Week.Caption = "Dag14"
            Me.columnDag15Week.Caption = "Dag15"
            Me.columnDag16Week.Caption = "Dag16"
            Me.columnDag17Week.Caption = "Dag17"
            Me.columnDag18Week.Caption = "Dag18"
            Me.columnDag19Week.Caption = "Dag19"
            Me.columnDag20Week.Caption = "Dag20"
            Me.columnDag21Week.Caption = "Dag21"
            Me.columnDag22Week.Caption = "Dag22"
            Me.columnDag23Week.Caption = "Dag23"
            Me.columnDag24Week.Caption = "Dag24"
            Me.columnDag25Week.Caption = "Dag25"
            Me.columnDag26Week.Caption = "Dag26"
            Me.columnDag27Week.Caption = "Dag27"
            Me.columnDag28Week.Caption = "Dag28"
            Me.columnDag29Week.Caption = "Dag29"
            Me.columnDag30Week.Caption = "Dag30"
            Me.columnDag31Week.Caption = "Dag31"

        End Sub

        ''' <summary>
        ''' Returns a new row built with this table's schema but not yet in the Rows collection. It
        ''' holds DBNull in every column and is only stored once passed to Rows.Add. The DirectCast
        ''' cannot fail, because NewRow gets the object from NewRowFromBuilder below, which always
        ''' returns a tblVerlofUrenPerDagRow.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Function NewtblVerlofUrenPerDagRow() As tblVerlofUrenPerDagRow
            Return DirectCast(Me.NewRow, tblVerlofUrenPerDagRow)
        End Function

        ''' <summary>
        ''' The base DataTable calls this whenever it needs a row object, both for NewRow and for
        ''' rows created while loading or merging data. Overriding it is what makes every row in
        ''' this table the typed class, and the casts in NewtblVerlofUrenPerDagRow and the OnRow
        ''' overrides rely on that.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' Passing the builder through unchanged lets the base DataRow constructor bind the new
            ' row to this table's columns.
            Return New tblVerlofUrenPerDagRow(builder)
        End Function

        ''' <summary>
        ''' Reports tblVerlofUrenPerDagRow to the base DataTable as the row class, which it uses
        ''' when it builds row arrays, so the arrays it returns hold the typed class. It must name
        ''' the same class that NewRowFromBuilder creates.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(tblVerlofUrenPerDagRow)
        End Function

        ''' <summary>
        ''' Calls the base method first, so the plain DataTable.RowChanged event fires before the
        ''' typed one. The check on tblVerlofUrenPerDagRowChangedEvent, the backing delegate Visual
        ''' Basic keeps for the event, skips building the event arguments when no handler has
        ''' subscribed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblVerlofUrenPerDagRowChangedEvent) Is Nothing) Then
                ' e.Action passes on the kind of change, for example Add after Rows.Add or Change
                ' after an edit ends, so a handler can tell inserts from updates without
                ' inspecting the row state.
                RaiseEvent tblVerlofUrenPerDagRowChanged(Me, New tblVerlofUrenPerDagRowChangeEvent(CType(e.Row, tblVerlofUrenPerDagRow), e.Action))
            End If

        End Sub

        ''' <summary>
        ''' Runs before the change is committed to the row. The base call raises the plain
        ''' RowChanging event first, and an exception thrown from either handler stops the change. A
        ''' plain RowChanging handler that throws therefore pre-empts any validation placed in the
        ''' typed handler.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblVerlofUrenPerDagRowChangingEvent) Is Nothing) Then
                RaiseEvent tblVerlofUrenPerDagRowChanging(Me, New tblVerlofUrenPerDagRowChangeEvent(CType(e.Row, tblVerlofUrenPerDagRow), e.Action))
            End If

        End Sub

        ''' <summary>
        ''' Runs after a row has been marked deleted. The row in the arguments is then in the
        ''' Deleted state, so reading its fields with the default version throws a
        ''' DeletedRowInaccessibleException; a handler must ask for DataRowVersion.Original instead.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            ' As with the other two events, typed handlers run only when at least one is attached,
            ' and the base RowDeleted event has already been raised by this point.
            If (Not (Me.tblVerlofUrenPerDagRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblVerlofUrenPerDagRowDeleted(Me, New tblVerlofUrenPerDagRowChangeEvent(CType(e.Row, tblVerlofUrenPerDagRow), e.Action))
            End If

        End Sub

    End Class
End Class
