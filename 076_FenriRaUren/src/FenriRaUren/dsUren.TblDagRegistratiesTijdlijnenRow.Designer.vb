Option Strict Off
Option Explicit On

Namespace FenriRaUren
Partial Public Class dsUren
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblDagRegistratiesTijdlijnenRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblDagRegistratiesTijdlijnen As tblDagRegistratiesTijdlijnenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value9_1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u9_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u9_1' in table 'tblDagRegistratiesTijdlijnen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u9_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value9_2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u9_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u9_2' in table 'tblDagRegistratiesTijdlijnen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u9_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value9_3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u9_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u9_3' in table 'tblDagRegistratiesTijdlijnen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u9_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value9_4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u9_4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u9_4' in table 'tblDagRegistratiesTijdlijnen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u9_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value9_5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u9_5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u9_5' in table 'tblDagRegistratiesTijdlijnen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u9_5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value9_6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u9_6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u9_6' in table 'tblDagRegistratiesTijdlijnen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u9_6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value10_1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u10_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u10_1' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u10_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value10_2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u10_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u10_2' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u10_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value10_3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u10_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u10_3' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u10_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value10_4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u10_4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u10_4' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u10_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value10_5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u10_5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u10_5' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u10_5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value10_6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u10_6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u10_6' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u10_6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value11_1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u11_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u11_1' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u11_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value11_2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u11_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u11_2' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u11_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value11_3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u11_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u11_3' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u11_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value11_4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u11_4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u11_4' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u11_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value11_5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u11_5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u11_5' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u11_5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value11_6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u11_6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u11_6' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u11_6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value12_1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u12_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u12_1' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u12_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value12_2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u12_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u12_2' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u12_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value12_3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u12_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u12_3' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u12_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value12_4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u12_4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u12_4' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u12_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value12_5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u12_5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u12_5' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u12_5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value12_6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u12_6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u12_6' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u12_6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value13_1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u13_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u13_1' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u13_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value13_2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.U13_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u13_2' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.U13_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value13_3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.U13_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u13_3' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.U13_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value13_4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u13_4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u13_4' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u13_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value13_5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u13_5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u13_5' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u13_5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value13_6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u13_6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u13_6' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u13_6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value14_1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u14_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u14_1' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u14_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value14_2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u14_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u14_2' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u14_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value14_3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u14_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u14_3' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u14_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value14_4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u14_4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u14_4' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u14_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value14_5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u14_5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u14_5' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u14_5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Value14_6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDagRegistratiesTijdlijnen.u14_6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u14_6' in table 'tblDagRegistratiesTijdlijnen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDagRegistratiesTijdlijnen.u14_6Column) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
