''' <summary>
''' Typed DataSet dsAfschrijfStaat: the annual asset statement (CalcValues4): one AStaat header row and one CalcValue row per asset, with the Groep and SubGroep names it looks up.
''' </summary>
Partial Public Class dsAfschrijfStaat
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsAfschrijfStaat"
        Dim tAStaat As New DataTable("AStaat")
        tAStaat.Columns.Add("Titel", GetType(System.String))
        tAStaat.Columns.Add("SubTitel", GetType(System.String))
        tAStaat.Columns.Add("Boekjaar", GetType(System.String))
        tAStaat.Columns.Add("KopBW1", GetType(System.String))
        tAStaat.Columns.Add("KopBW2", GetType(System.String))
        tAStaat.Columns.Add("Voet", GetType(System.String))
        Tables.Add(tAStaat)
        Tables.Add(New CalcValueDataTable())
        Dim tGroep As New DataTable("Groep")
        tGroep.Columns.Add("GroepCode", GetType(System.Int32))
        tGroep.Columns.Add("Groep", GetType(System.String))
        tGroep.PrimaryKey = New DataColumn() {tGroep.Columns("GroepCode")}
        Tables.Add(tGroep)
        Dim tSubGroep As New DataTable("SubGroep")
        tSubGroep.Columns.Add("GroepCode", GetType(System.Int32))
        tSubGroep.Columns.Add("SubGroepCode", GetType(System.String))
        tSubGroep.Columns.Add("SubGroep", GetType(System.String))
        Tables.Add(tSubGroep)
    End Sub

    Public Class CalcValueDataTable
        Inherits TypedTableBase(Of CalcValueRow)

        Public Sub New()
            TableName = "CalcValue"
            Columns.Add("TallanoID", GetType(System.Int32))
            Columns.Add("Code", GetType(System.String))
            Columns.Add("Omschrijving", GetType(System.String))
            Columns.Add("Jaar", GetType(System.Int32))
            Columns.Add("Periode", GetType(System.Int32))
            Columns.Add("GroepCode", GetType(System.String))
            Columns.Add("SubGroepCode", GetType(System.String))
            Columns.Add("Selectie", GetType(System.String))
            Columns.Add("Aanschafwaarde", GetType(System.Double))
            Columns.Add("Herinvestering", GetType(System.Double))
            Columns.Add("BoekWaardeBegin", GetType(System.Double))
            Columns.Add("AanschafBoekJaar", GetType(System.Double))
            Columns.Add("AfschrijfBoekJaar", GetType(System.Double))
            Columns.Add("VerkoopWaarde", GetType(System.Double))
            Columns.Add("BoekWinst", GetType(System.Double))
            Columns.Add("BoekWaardeEind", GetType(System.Double))
            Columns.Add("RestWaarde", GetType(System.Double))
            Columns.Add("Percentage", GetType(System.Double))
            Columns.Add("WOZWaarde", GetType(System.Double))
            Columns.Add("EigenGebruik", GetType(System.String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CalcValueRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CalcValueRow)
        End Function
    End Class

    Public Class CalcValueRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>Throws StrongTypingException when the column is DBNull, as generated typed rows do.</summary>
        Public Property Aanschafwaarde() As Double
            Get
                If IsNull("Aanschafwaarde") Then Throw New StrongTypingException("The value for column 'Aanschafwaarde' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("Aanschafwaarde"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Aanschafwaarde") = value
            End Set
        End Property

        Public Property Herinvestering() As Double
            Get
                If IsNull("Herinvestering") Then Throw New StrongTypingException("The value for column 'Herinvestering' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("Herinvestering"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Herinvestering") = value
            End Set
        End Property

        Public Property BoekWaardeBegin() As Double
            Get
                If IsNull("BoekWaardeBegin") Then Throw New StrongTypingException("The value for column 'BoekWaardeBegin' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("BoekWaardeBegin"), Double)
            End Get
            Set(ByVal value As Double)
                Me("BoekWaardeBegin") = value
            End Set
        End Property

        Public Property AanschafBoekJaar() As Double
            Get
                If IsNull("AanschafBoekJaar") Then Throw New StrongTypingException("The value for column 'AanschafBoekJaar' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("AanschafBoekJaar"), Double)
            End Get
            Set(ByVal value As Double)
                Me("AanschafBoekJaar") = value
            End Set
        End Property

        Public Property AfschrijfBoekJaar() As Double
            Get
                If IsNull("AfschrijfBoekJaar") Then Throw New StrongTypingException("The value for column 'AfschrijfBoekJaar' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("AfschrijfBoekJaar"), Double)
            End Get
            Set(ByVal value As Double)
                Me("AfschrijfBoekJaar") = value
            End Set
        End Property

        Public Property VerkoopWaarde() As Double
            Get
                If IsNull("VerkoopWaarde") Then Throw New StrongTypingException("The value for column 'VerkoopWaarde' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("VerkoopWaarde"), Double)
            End Get
            Set(ByVal value As Double)
                Me("VerkoopWaarde") = value
            End Set
        End Property

        Public Property BoekWinst() As Double
            Get
                If IsNull("BoekWinst") Then Throw New StrongTypingException("The value for column 'BoekWinst' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("BoekWinst"), Double)
            End Get
            Set(ByVal value As Double)
                Me("BoekWinst") = value
            End Set
        End Property

        Public Property BoekWaardeEind() As Double
            Get
                If IsNull("BoekWaardeEind") Then Throw New StrongTypingException("The value for column 'BoekWaardeEind' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("BoekWaardeEind"), Double)
            End Get
            Set(ByVal value As Double)
                Me("BoekWaardeEind") = value
            End Set
        End Property

        Public Property RestWaarde() As Double
            Get
                If IsNull("RestWaarde") Then Throw New StrongTypingException("The value for column 'RestWaarde' in table 'CalcValue' is DBNull.", Nothing)
                Return CType(Me("RestWaarde"), Double)
            End Get
            Set(ByVal value As Double)
                Me("RestWaarde") = value
            End Set
        End Property
    End Class
End Class
