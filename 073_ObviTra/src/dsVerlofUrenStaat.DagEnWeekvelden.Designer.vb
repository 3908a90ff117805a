Partial Public Class dsVerlofUrenStaat
    Inherits Global.System.Data.DataSet

    Partial Public Class tblVerlofUrenPerDagRow
        Inherits Global.System.Data.DataRow

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag19() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag19Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag19' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag19Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag20() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag20Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag20' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag20Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag21() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag21Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag21' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag21Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag22() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag22Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag22' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag22Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag23() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag23Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag23' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag23Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag24() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag24Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag24' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag24Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag25() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag25Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag25' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag25Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag26() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag26Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag26' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag26Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag27() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag27Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag27' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag27Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag28() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag28Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag28' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag28Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag29() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag29Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag29' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag29Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag30() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag30Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag30' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag30Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag31() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag31Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag31' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag31Column) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag01Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag01WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag01Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag01WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag02Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag02WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag02Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag02WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag03Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag03WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag03Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag03WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag04Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag04WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag04Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag04WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag05Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag05WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag05Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag05WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag06Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag06WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag06Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag06WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag07Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag07WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag07Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag07WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag08Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag08WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag08Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag08WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag09Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag09WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag09Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag09WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag10Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag10WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag10Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag10WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag11Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag11WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag11Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag11WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag12Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag12WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag12Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag12WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag13Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag13WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag13Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag13WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag14Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag14WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag14Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag14WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag15Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag15WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag15Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag15WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag16Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag16WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag16Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag16WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag17Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag17WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag17Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag17WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag18Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag18WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag18Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag18WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag19Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag19WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag19Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag19WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag20Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag20WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag20Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag20WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag21Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag21WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag21Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag21WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag22Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag22WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag22Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag22WeekColumn) = value
            End Set
        End Property
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property Dag23Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag23WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag23Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblVerlofUrenPerDag.Dag23WeekColumn) = value
            End Set
        End Property
    End Class

End Class
