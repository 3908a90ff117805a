Option Strict Off
Option Explicit On

Partial Public Class dsVerlofUrenStaat
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVerlofUrenPerDagRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag21Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag21DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag21Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag21DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag22Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag22DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag22Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag22DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag23Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag23DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag23Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag23DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag24Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag24DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag24Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag24DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag25Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag25DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag25Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag25DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag26Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag26DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag26Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag26DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag27Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag27DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag27Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag27DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag28Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag28DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag28Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag28DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag29Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag29DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag29Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag29DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag30Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag30DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag30Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag30DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag31Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag31DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag31Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag31DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PersoneelsID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.PersoneelsIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PersoneelsID' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.PersoneelsIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Maand() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.MaandColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Maand' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.MaandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Week() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.WeekColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.WeekColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.DagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Jaar() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.JaarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Jaar' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.JaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VerlofType() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.VerlofTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VerlofType' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.VerlofTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Werkcode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.WerkcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Werkcode' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.WerkcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag01() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag01Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag01' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag01Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag02() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag02Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag02' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag02Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag03() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag03Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag03' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag03Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag04() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag04Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag04' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag04Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag05() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag05Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag05' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag05Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag06() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag06Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag06' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag06Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag07() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag07Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag07' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag07Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag08() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag08Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag08' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag08Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag09() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag09Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag09' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag09Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag10() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag10' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag11() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag11' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag12() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag12' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag13() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag13' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag14() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag14' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag15() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag15' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag16() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag16' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag17() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag17' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dag18() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag18' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag18Column) = value
            End Set
        End Property
        
    End Class
    
End Class
