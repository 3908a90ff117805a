Namespace FenriRaUren
Partial Public Class dsUren
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblDagRegistratiesTijdlijnenDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDagRegistratiesTijdlijnenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblDagRegistratiesTijdlijnenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnZoekcode = MyBase.Columns("Zoekcode")
            Me.columnKlantNr = MyBase.Columns("KlantNr")
            Me.columnBedrijfsNaam = MyBase.Columns("BedrijfsNaam")
            Me.columnPersoneelsID = MyBase.Columns("PersoneelsID")
            Me.columnNaamPersoneel = MyBase.Columns("NaamPersoneel")
            Me.columnWerkcode = MyBase.Columns("Werkcode")
            Me.columnOmschrijving = MyBase.Columns("Omschrijving")
            Me.columnToelichting = MyBase.Columns("Toelichting")
            Me.columnVerslagjaar = MyBase.Columns("Verslagjaar")
            Me.columnTariefcode = MyBase.Columns("Tariefcode")
            Me.columnUren = MyBase.Columns("Uren")
            Me.columnStarttijd = MyBase.Columns("Starttijd")
            Me.columnEindtijd = MyBase.Columns("Eindtijd")
            Me.columnWerkMinuten = MyBase.Columns("WerkMinuten")
            Me.columnDatum = MyBase.Columns("Datum")
            Me.columnBedrag = MyBase.Columns("Bedrag")
            Me.columnu7_1 = MyBase.Columns("u7_1")
            Me.columnu7_2 = MyBase.Columns("u7_2")
            Me.columnu7_3 = MyBase.Columns("u7_3")
            Me.columnu7_4 = MyBase.Columns("u7_4")
            Me.columnu7_5 = MyBase.Columns("u7_5")
            Me.columnu7_6 = MyBase.Columns("u7_6")
            Me.columnu8_1 = MyBase.Columns("u8_1")
            Me.columnu8_2 = MyBase.Columns("u8_2")
            Me.columnu8_3 = MyBase.Columns("u8_3")
            Me.columnu8_4 = MyBase.Columns("u8_4")
            Me.columnu8_5 = MyBase.Columns("u8_5")
            Me.columnu8_6 = MyBase.Columns("u8_6")
            Me.columnu9_1 = MyBase.Columns("u9_1")
            Me.columnu9_2 = MyBase.Columns("u9_2")
            Me.columnu9_3 = MyBase.Columns("u9_3")
            Me.columnu9_4 = MyBase.Columns("u9_4")
            Me.columnu9_5 = MyBase.Columns("u9_5")
            Me.columnu9_6 = MyBase.Columns("u9_6")
            Me.columnu10_1 = MyBase.Columns("u10_1")
            Me.columnu10_2 = MyBase.Columns("u10_2")
            Me.columnu10_3 = MyBase.Columns("u10_3")
            Me.columnu10_4 = MyBase.Columns("u10_4")
            Me.columnu10_5 = MyBase.Columns("u10_5")
            Me.columnu10_6 = MyBase.Columns("u10_6")
            Me.columnu11_1 = MyBase.Columns("u11_1")
            Me.columnu11_2 = MyBase.Columns("u11_2")
            Me.columnu11_3 = MyBase.Columns("u11_3")
            Me.columnu11_4 = MyBase.Columns("u11_4")
            Me.columnu11_5 = MyBase.Columns("u11_5")
            Me.columnu11_6 = MyBase.Columns("u11_6")
            Me.columnu12_1 = MyBase.Columns("u12_1")
            Me.columnu12_2 = MyBase.Columns("u12_2")
            Me.columnu12_3 = MyBase.Columns("u12_3")
            Me.columnu12_4 = MyBase.Columns("u12_4")
            Me.columnu12_5 = MyBase.Columns("u12_5")
            Me.columnu12_6 = MyBase.Columns("u12_6")
            Me.columnu13_1 = MyBase.Columns("u13_1")
            Me.columnU13_2 = MyBase.Columns("u13_2")
            Me.columnU13_3 = MyBase.Columns("u13_3")
            Me.columnu13_4 = MyBase.Columns("u13_4")
            Me.columnu13_5 = MyBase.Columns("u13_5")
            Me.columnu13_6 = MyBase.Columns("u13_6")
            Me.columnu14_1 = MyBase.Columns("u14_1")
            Me.columnu14_2 = MyBase.Columns("u14_2")
            Me.columnu14_3 = MyBase.Columns("u14_3")
            Me.columnu14_4 = MyBase.Columns("u14_4")
            Me.columnu14_5 = MyBase.Columns("u14_5")
            Me.columnu14_6 = MyBase.Columns("u14_6")
            Me.columnu15_1 = MyBase.Columns("u15_1")
            Me.columnu15_2 = MyBase.Columns("u15_2")
            Me.columnu15_3 = MyBase.Columns("u15_3")
            Me.columnu15_4 = MyBase.Columns("u15_4")
            Me.columnu15_5 = MyBase.Columns("u15_5")
            Me.columnu15_6 = MyBase.Columns("u15_6")
            Me.columnu16_1 = MyBase.Columns("u16_1")
            Me.columnu16_2 = MyBase.Columns("u16_2")
            Me.columnu16_3 = MyBase.Columns("u16_3")
            Me.columnu16_4 = MyBase.Columns("u16_4")
            Me.columnu16_5 = MyBase.Columns("u16_5")
            Me.columnu16_6 = MyBase.Columns("u16_6")
            Me.columnu17_1 = MyBase.Columns("u17_1")
            Me.columnu17_2 = MyBase.Columns("u17_2")
            Me.columnu17_3 = MyBase.Columns("u17_3")
            Me.columnu17_4 = MyBase.Columns("u17_4")
            Me.columnu17_5 = MyBase.Columns("u17_5")
            Me.columnu17_6 = MyBase.Columns("u17_6")
            Me.columnu18_1 = MyBase.Columns("u18_1")
            Me.columnu18_2 = MyBase.Columns("u18_2")
            Me.columnu18_3 = MyBase.Columns("u18_3")
            Me.columnu18_4 = MyBase.Columns("u18_4")
            Me.columnu18_5 = MyBase.Columns("u18_5")
            Me.columnu18_6 = MyBase.Columns("u18_6")
            Me.columnu19_1 = MyBase.Columns("u19_1")
            Me.columnu19_2 = MyBase.Columns("u19_2")
            Me.columnu19_3 = MyBase.Columns("u19_3")
            Me.columnu19_4 = MyBase.Columns("u19_4")
            Me.columnu19_5 = MyBase.Columns("u19_5")
            Me.columnu19_6 = MyBase.Columns("u19_6")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnZoekcode = New Global.System.Data.DataColumn("Zoekcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZoekcode)
            Me.columnKlantNr = New Global.System.Data.DataColumn("KlantNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKlantNr)
            Me.columnBedrijfsNaam = New Global.System.Data.DataColumn("BedrijfsNaam", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedrijfsNaam)
            Me.columnPersoneelsID = New Global.System.Data.DataColumn("PersoneelsID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPersoneelsID)
            Me.columnNaamPersoneel = New Global.System.Data.DataColumn("NaamPersoneel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNaamPersoneel)
            Me.columnWerkcode = New Global.System.Data.DataColumn("Werkcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWerkcode)
            Me.columnOmschrijving = New Global.System.Data.DataColumn("Omschrijving", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOmschrijving)
            Me.columnToelichting = New Global.System.Data.DataColumn("Toelichting", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnToelichting)
            Me.columnVerslagjaar = New Global.System.Data.DataColumn("Verslagjaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVerslagjaar)
            Me.columnTariefcode = New Global.System.Data.DataColumn("Tariefcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTariefcode)
            Me.columnUren = New Global.System.Data.DataColumn("Uren", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUren)
            Me.columnStarttijd = New Global.System.Data.DataColumn("Starttijd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStarttijd)
            Me.columnEindtijd = New Global.System.Data.DataColumn("Eindtijd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEindtijd)
            Me.columnWerkMinuten = New Global.System.Data.DataColumn("WerkMinuten", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWerkMinuten)
            Me.columnDatum = New Global.System.Data.DataColumn("Datum", GetType(Global.System.DateTimeOffset), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDatum)
            Me.columnBedrag = New Global.System.Data.DataColumn("Bedrag", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBedrag)
            Me.columnu7_1 = New Global.System.Data.DataColumn("u7_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu7_1)
            Me.columnu7_2 = New Global.System.Data.DataColumn("u7_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu7_2)
            Me.columnu7_3 = New Global.System.Data.DataColumn("u7_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu7_3)
            Me.columnu7_4 = New Global.System.Data.DataColumn("u7_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu7_4)
            Me.columnu7_5 = New Global.System.Data.DataColumn("u7_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu7_5)
            Me.columnu7_6 = New Global.System.Data.DataColumn("u7_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu7_6)
            Me.columnu8_1 = New Global.System.Data.DataColumn("u8_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu8_1)
            Me.columnu8_2 = New Global.System.Data.DataColumn("u8_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu8_2)
            Me.columnu8_3 = New Global.System.Data.DataColumn("u8_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu8_3)
            Me.columnu8_4 = New Global.System.Data.DataColumn("u8_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu8_4)
            Me.columnu8_5 = New Global.System.Data.DataColumn("u8_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu8_5)
            Me.columnu8_6 = New Global.System.Data.DataColumn("u8_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu8_6)
            Me.columnu9_1 = New Global.System.Data.DataColumn("u9_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu9_1)
            Me.columnu9_2 = New Global.System.Data.DataColumn("u9_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu9_2)
            Me.columnu9_3 = New Global.System.Data.DataColumn("u9_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu9_3)
            Me.columnu9_4 = New Global.System.Data.DataColumn("u9_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu9_4)
            Me.columnu9_5 = New Global.System.Data.DataColumn("u9_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu9_5)
            Me.columnu9_6 = New Global.System.Data.DataColumn("u9_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu9_6)
            Me.columnu10_1 = New Global.System.Data.DataColumn("u10_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu10_1)
            Me.columnu10_2 = New Global.System.Data.DataColumn("u10_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu10_2)
            Me.columnu10_3 = New Global.System.Data.DataColumn("u10_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu10_3)
            Me.columnu10_4 = New Global.System.Data.DataColumn("u10_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu10_4)
            Me.columnu10_5 = New Global.System.Data.DataColumn("u10_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu10_5)
            Me.columnu10_6 = New Global.System.Data.DataColumn("u10_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu10_6)
            Me.columnu11_1 = New Global.System.Data.DataColumn("u11_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu11_1)
            Me.columnu11_2 = New Global.System.Data.DataColumn("u11_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu11_2)
            Me.columnu11_3 = New Global.System.Data.DataColumn("u11_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu11_3)
            Me.columnu11_4 = New Global.System.Data.DataColumn("u11_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu11_4)
            Me.columnu11_5 = New Global.System.Data.DataColumn("u11_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu11_5)
            Me.columnu11_6 = New Global.System.Data.DataColumn("u11_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu11_6)
            Me.columnu12_1 = New Global.System.Data.DataColumn("u12_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu12_1)
            Me.columnu12_2 = New Global.System.Data.DataColumn("u12_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu12_2)
            Me.columnu12_3 = New Global.System.Data.DataColumn("u12_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu12_3)
            Me.columnu12_4 = New Global.System.Data.DataColumn("u12_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu12_4)
            Me.columnu12_5 = New Global.System.Data.DataColumn("u12_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu12_5)
            Me.columnu12_6 = New Global.System.Data.DataColumn("u12_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu12_6)
            Me.columnu13_1 = New Global.System.Data.DataColumn("u13_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu13_1)
            Me.columnU13_2 = New Global.System.Data.DataColumn("u13_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnU13_2.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "U13_2")
            Me.columnU13_2.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "U13_2Column")
            Me.columnU13_2.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnU13_2")
            Me.columnU13_2.ExtendedProperties.Add("Generator_UserColumnName", "u13_2")
            MyBase.Columns.Add(Me.columnU13_2)
            Me.columnU13_3 = New Global.System.Data.DataColumn("u13_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnU13_3.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "U13_3")
            Me.columnU13_3.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "U13_3Column")
            Me.columnU13_3.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnU13_3")
            Me.columnU13_3.ExtendedProperties.Add("Generator_UserColumnName", "u13_3")
            MyBase.Columns.Add(Me.columnU13_3)
            Me.columnu13_4 = New Global.System.Data.DataColumn("u13_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu13_4)
            Me.columnu13_5 = New Global.System.Data.DataColumn("u13_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu13_5)
            Me.columnu13_6 = New Global.System.Data.DataColumn("u13_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu13_6)
            Me.columnu14_1 = New Global.System.Data.DataColumn("u14_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu14_1)
            Me.columnu14_2 = New Global.System.Data.DataColumn("u14_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu14_2)
            Me.columnu14_3 = New Global.System.Data.DataColumn("u14_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu14_3)
            Me.columnu14_4 = New Global.System.Data.DataColumn("u14_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu14_4)
            Me.columnu14_5 = New Global.System.Data.DataColumn("u14_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu14_5)
            Me.columnu14_6 = New Global.System.Data.DataColumn("u14_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu14_6)
            Me.columnu15_1 = New Global.System.Data.DataColumn("u15_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu15_1)
            Me.columnu15_2 = New Global.System.Data.DataColumn("u15_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu15_2)
            Me.columnu15_3 = New Global.System.Data.DataColumn("u15_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu15_3)
            Me.columnu15_4 = New Global.System.Data.DataColumn("u15_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu15_4)
            Me.columnu15_5 = New Global.System.Data.DataColumn("u15_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu15_5)
            Me.columnu15_6 = New Global.System.Data.DataColumn("u15_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu15_6)
            Me.columnu16_1 = New Global.System.Data.DataColumn("u16_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu16_1)
            Me.columnu16_2 = New Global.System.Data.DataColumn("u16_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu16_2)
            Me.columnu16_3 = New Global.System.Data.DataColumn("u16_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu16_3)
            Me.columnu16_4 = New Global.System.Data.DataColumn("u16_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu16_4)
            Me.columnu16_5 = New Global.System.Data.DataColumn("u16_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu16_5)
            Me.columnu16_6 = New Global.System.Data.DataColumn("u16_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu16_6)
            Me.columnu17_1 = New Global.System.Data.DataColumn("u17_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu17_1)
            Me.columnu17_2 = New Global.System.Data.DataColumn("u17_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu17_2)
            Me.columnu17_3 = New Global.System.Data.DataColumn("u17_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu17_3)
            Me.columnu17_4 = New Global.System.Data.DataColumn("u17_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu17_4)
            Me.columnu17_5 = New Global.System.Data.DataColumn("u17_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu17_5)
            Me.columnu17_6 = New Global.System.Data.DataColumn("u17_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu17_6)
            Me.columnu18_1 = New Global.System.Data.DataColumn("u18_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu18_1)
            Me.columnu18_2 = New Global.System.Data.DataColumn("u18_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu18_2)
            Me.columnu18_3 = New Global.System.Data.DataColumn("u18_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu18_3)
            Me.columnu18_4 = New Global.System.Data.DataColumn("u18_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu18_4)
            Me.columnu18_5 = New Global.System.Data.DataColumn("u18_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu18_5)
            Me.columnu18_6 = New Global.System.Data.DataColumn("u18_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu18_6)
            Me.columnu19_1 = New Global.System.Data.DataColumn("u19_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu19_1)
            Me.columnu19_2 = New Global.System.Data.DataColumn("u19_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu19_2)
            Me.columnu19_3 = New Global.System.Data.DataColumn("u19_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu19_3)
            Me.columnu19_4 = New Global.System.Data.DataColumn("u19_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu19_4)
            Me.columnu19_5 = New Global.System.Data.DataColumn("u19_5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu19_5)
            Me.columnu19_6 = New Global.System.Data.DataColumn("u19_6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu19_6)
            Me.columnToelichting.Caption = "ExtraOmschrijving"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewtblDagRegistratiesTijdlijnenRow() As tblDagRegistratiesTijdlijnenRow
            Return CType(Me.NewRow,tblDagRegistratiesTijdlijnenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDagRegistratiesTijdlijnenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDagRegistratiesTijdlijnenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblDagRegistratiesTijdlijnenRowChangedEvent) Is Nothing) Then
                RaiseEvent tblDagRegistratiesTijdlijnenRowChanged(Me, New tblDagRegistratiesTijdlijnenRowChangeEvent(CType(e.Row,tblDagRegistratiesTijdlijnenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblDagRegistratiesTijdlijnenRowChangingEvent) Is Nothing) Then
                RaiseEvent tblDagRegistratiesTijdlijnenRowChanging(Me, New tblDagRegistratiesTijdlijnenRowChangeEvent(CType(e.Row,tblDagRegistratiesTijdlijnenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblDagRegistratiesTijdlijnenRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblDagRegistratiesTijdlijnenRowDeleted(Me, New tblDagRegistratiesTijdlijnenRowChangeEvent(CType(e.Row,tblDagRegistratiesTijdlijnenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblDagRegistratiesTijdlijnenRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblDagRegistratiesTijdlijnenRowDeleting(Me, New tblDagRegistratiesTijdlijnenRowChangeEvent(CType(e.Row,tblDagRegistratiesTijdlijnenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovetblDagRegistratiesTijdlijnenRow(ByVal row As tblDagRegistratiesTijdlijnenRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsUren = New dsUren()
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
            attribute2.FixedValue = "tblDagRegistratiesTijdlijnenDataTable"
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
    
End Class
End Namespace
