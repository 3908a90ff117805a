Option Strict Off
Option Explicit On

Partial Public Class dsVerlofUrenStaat
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVerlofPerWeekRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblVerlofPerWeek As tblVerlofPerWeekDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Werkcode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.WerkcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Werkcode' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.WerkcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Omschrijving() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.OmschrijvingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Omschrijving' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.OmschrijvingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RechtVV() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.RechtVVColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RechtVV' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.RechtVVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RechtATV() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.RechtATVColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RechtATV' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.RechtATVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RechtSV() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.RechtSVColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RechtSV' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.RechtSVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumMa() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.DatumMaColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumMa' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.DatumMaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumDi() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.DatumDiColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumDi' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.DatumDiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumWo() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.DatumWoColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumWo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.DatumWoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumDo() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.DatumDoColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumDo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.DatumDoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumVr() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.DatumVrColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumVr' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.DatumVrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumZa() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.DatumZaColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumZa' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.DatumZaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumZo() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.DatumZoColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumZo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.DatumZoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeplandMa() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.GeplandMaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeplandMa' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.GeplandMaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeplandDi() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.GeplandDiColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeplandDi' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.GeplandDiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeplandWo() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.GeplandWoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeplandWo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.GeplandWoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeplandDo() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.GeplandDoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeplandDo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.GeplandDoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeplandVr() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.GeplandVrColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeplandVr' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.GeplandVrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeplandZa() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.GeplandZaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeplandZa' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.GeplandZaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeplandZo() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.GeplandZoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeplandZo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.GeplandZoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenMa() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.UrenMaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenMa' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.UrenMaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenDi() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.UrenDiColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenDi' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.UrenDiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenWo() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.UrenWoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenWo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.UrenWoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenDo() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.UrenDoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenDo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.UrenDoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenVr() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.UrenVrColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenVr' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.UrenVrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenZa() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.UrenZaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenZa' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.UrenZaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenZo() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.UrenZoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenZo' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.UrenZoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GetoondVerloftype() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.GetoondVerloftypeColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GetoondVerloftype' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.GetoondVerloftypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OpgenomenVV() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.OpgenomenVVColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpgenomenVV' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.OpgenomenVVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OpgenomenATV() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.OpgenomenATVColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpgenomenATV' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.OpgenomenATVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OpgenomenSV() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.OpgenomenSVColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpgenomenSV' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.OpgenomenSVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OpgenomenBV() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.OpgenomenBVColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpgenomenBV' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.OpgenomenBVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OpgenomenZV() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofPerWeek.OpgenomenZVColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpgenomenZV' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.OpgenomenZVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsPersoonIDNull() As Boolean
            Return Me.IsNull(Me.tabletblVerlofPerWeek.PersoonIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetPersoonIDNull()
            Me(Me.tabletblVerlofPerWeek.PersoonIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsNaamPersoneelNull() As Boolean
            Return Me.IsNull(Me.tabletblVerlofPerWeek.NaamPersoneelColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetNaamPersoneelNull()
            Me(Me.tabletblVerlofPerWeek.NaamPersoneelColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsJaarNull() As Boolean
            Return Me.IsNull(Me.tabletblVerlofPerWeek.JaarColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetJaarNull()
            Me(Me.tabletblVerlofPerWeek.JaarColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
