''' <summary>
''' Typed DataSet dsTabel10: expected depreciation (FillStaat13): one Staat13 row per asset with the period amounts at column positions 1 to 13, and one Algemeen row for the report header.
''' </summary>
Partial Public Class dsTabel10
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsTabel10"
        Tables.Add(New Staat13DataTable())
        Dim tAlgemeen As New DataTable("Algemeen")
        tAlgemeen.Columns.Add("Bedrijf", GetType(System.String))
        Tables.Add(tAlgemeen)
    End Sub

    Public Class Staat13DataTable
        Inherits TypedTableBase(Of Staat13Row)

        Public Sub New()
            TableName = "Staat13"
            Columns.Add("TallanoID", GetType(System.Int32))
            Columns.Add("Col1", GetType(System.Double))
            Columns.Add("Col2", GetType(System.Double))
            Columns.Add("Col3", GetType(System.Double))
            Columns.Add("Col4", GetType(System.Double))
            Columns.Add("Col5", GetType(System.Double))
            Columns.Add("Col6", GetType(System.Double))
            Columns.Add("Col7", GetType(System.Double))
            Columns.Add("Col8", GetType(System.Double))
            Columns.Add("Col9", GetType(System.Double))
            Columns.Add("Col10", GetType(System.Double))
            Columns.Add("Col11", GetType(System.Double))
            Columns.Add("Col12", GetType(System.Double))
            Columns.Add("Col13", GetType(System.Double))
            Columns.Add("Totaal", GetType(System.Double))
            Columns.Add("Code", GetType(System.String))
            Columns.Add("Omschrijving", GetType(System.String))
            Columns.Add("Groep", GetType(System.String))
            Columns.Add("SubGroep", GetType(System.String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New Staat13Row(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(Staat13Row)
        End Function
    End Class

    Public Class Staat13Row
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>Throws StrongTypingException when the column is DBNull, as generated typed rows do.</summary>
        Public Property Col1() As Double
            Get
                If IsNull("Col1") Then Throw New StrongTypingException("The value for column 'Col1' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col1"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col1") = value
            End Set
        End Property

        Public Property Col2() As Double
            Get
                If IsNull("Col2") Then Throw New StrongTypingException("The value for column 'Col2' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col2"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col2") = value
            End Set
        End Property

        Public Property Col3() As Double
            Get
                If IsNull("Col3") Then Throw New StrongTypingException("The value for column 'Col3' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col3"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col3") = value
            End Set
        End Property

        Public Property Col4() As Double
            Get
                If IsNull("Col4") Then Throw New StrongTypingException("The value for column 'Col4' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col4"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col4") = value
            End Set
        End Property

        Public Property Col5() As Double
            Get
                If IsNull("Col5") Then Throw New StrongTypingException("The value for column 'Col5' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col5"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col5") = value
            End Set
        End Property

        Public Property Col6() As Double
            Get
                If IsNull("Col6") Then Throw New StrongTypingException("The value for column 'Col6' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col6"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col6") = value
            End Set
        End Property

        Public Property Col7() As Double
            Get
                If IsNull("Col7") Then Throw New StrongTypingException("The value for column 'Col7' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col7"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col7") = value
            End Set
        End Property

        Public Property Col8() As Double
            Get
                If IsNull("Col8") Then Throw New StrongTypingException("The value for column 'Col8' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col8"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col8") = value
            End Set
        End Property

        Public Property Col9() As Double
            Get
                If IsNull("Col9") Then Throw New StrongTypingException("The value for column 'Col9' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col9"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col9") = value
            End Set
        End Property

        Public Property Col10() As Double
            Get
                If IsNull("Col10") Then Throw New StrongTypingException("The value for column 'Col10' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col10"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col10") = value
            End Set
        End Property

        Public Property Col11() As Double
            Get
                If IsNull("Col11") Then Throw New StrongTypingException("The value for column 'Col11' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col11"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col11") = value
            End Set
        End Property

        Public Property Col12() As Double
            Get
                If IsNull("Col12") Then Throw New StrongTypingException("The value for column 'Col12' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col12"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col12") = value
            End Set
        End Property

        Public Property Col13() As Double
            Get
                If IsNull("Col13") Then Throw New StrongTypingException("The value for column 'Col13' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Col13"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Col13") = value
            End Set
        End Property

        Public Property Totaal() As Double
            Get
                If IsNull("Totaal") Then Throw New StrongTypingException("The value for column 'Totaal' in table 'Staat13' is DBNull.", Nothing)
                Return CType(Me("Totaal"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Totaal") = value
            End Set
        End Property
    End Class
End Class
