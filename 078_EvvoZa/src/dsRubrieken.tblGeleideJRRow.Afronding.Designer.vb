Option Strict Off
Option Explicit On

Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGeleideJRRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TweedeLezingNodigOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TweedeLezingNodigOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TweedeLezingNodigOndertekening' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TweedeLezingNodigOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TweedeLezingNodigDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TweedeLezingNodigDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TweedeLezingNodigDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TweedeLezingNodigDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TweedeLezingNodigOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TweedeLezingNodigOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TweedeLezingNodigOpmerkingen' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TweedeLezingNodigOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VerschillenVanMeningJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VerschillenVanMeningJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VerschillenVanMeningJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VerschillenVanMeningJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VerschillenVanMeningOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VerschillenVanMeningOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VerschillenVanMeningOndertekening' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VerschillenVanMeningOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VerschillenVanMeningDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VerschillenVanMeningDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VerschillenVanMeningDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VerschillenVanMeningDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VerschillenVanMeningOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VerschillenVanMeningOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VerschillenVanMeningOpmerkingen' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VerschillenVanMeningOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeenContineringVolgendJaarJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.GeenContineringVolgendJaarJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeenContineringVolgendJaarJN' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.GeenContineringVolgendJaarJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeenContineringVolgendJaarOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.GeenContineringVolgendJaarOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeenContineringVolgendJaarOndertekening' in table 'tblGeleideJR'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.GeenContineringVolgendJaarOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeenContineringVolgendJaarDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.GeenContineringVolgendJaarDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeenContineringVolgendJaarDatum' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.GeenContineringVolgendJaarDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeenContineringVolgendJaarOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.GeenContineringVolgendJaarOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeenContineringVolgendJaarOpmerkingen' in table 'tblGeleideJR' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.GeenContineringVolgendJaarOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlanVanAanpakGeparafeerdNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PlanVanAanpakGeparafeerdNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlanVanAanpakGeparafeerdNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PlanVanAanpakGeparafeerdNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlanVanAanpakGeparafeerdOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PlanVanAanpakGeparafeerdOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlanVanAanpakGeparafeerdOndertekening' in table 'tblGeleideJR' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PlanVanAanpakGeparafeerdOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlanVanAanpakGeparafeerdDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PlanVanAanpakGeparafeerdDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlanVanAanpakGeparafeerdDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PlanVanAanpakGeparafeerdDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PermanentDossierBijgewerktNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PermanentDossierBijgewerktNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PermanentDossierBijgewerktNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PermanentDossierBijgewerktNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PermanentDossierBijgewerktOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PermanentDossierBijgewerktOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PermanentDossierBijgewerktOndertekening' in table 'tblGeleideJR' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PermanentDossierBijgewerktOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PermanentDossierBijgewerktDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PermanentDossierBijgewerktDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PermanentDossierBijgewerktDatum' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PermanentDossierBijgewerktDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenUitgevoerdNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenUitgevoerdNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenUitgevoerdNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenUitgevoerdNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenUitgevoerdOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenUitgevoerdOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenUitgevoerdOndertekening' in table 'tblGeleideJR' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenUitgevoerdOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenUitgevoerdDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenUitgevoerdDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenUitgevoerdDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenUitgevoerdDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenVastgelegdNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenVastgelegdNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenVastgelegdNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenVastgelegdNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenVastgelegdOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenVastgelegdOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenVastgelegdOndertekening' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenVastgelegdOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenVastgelegdDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenVastgelegdDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenVastgelegdDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenVastgelegdDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenBeoordeeldNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenBeoordeeldNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenBeoordeeldNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenBeoordeeldNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenBeoordeeldOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenBeoordeeldOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenBeoordeeldOndertekening' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenBeoordeeldOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkzaamhedenBeoordeeldDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WerkzaamhedenBeoordeeldDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkzaamhedenBeoordeeldDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WerkzaamhedenBeoordeeldDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AlleProblemenOpgelostNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AlleProblemenOpgelostNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlleProblemenOpgelostNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AlleProblemenOpgelostNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AlleProblemenOpgelostOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AlleProblemenOpgelostOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlleProblemenOpgelostOndertekening' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AlleProblemenOpgelostOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AlleProblemenOpgelostDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AlleProblemenOpgelostDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlleProblemenOpgelostDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AlleProblemenOpgelostDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DoelstellingBereiktNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DoelstellingBereiktNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DoelstellingBereiktNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DoelstellingBereiktNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DoelstellingBereiktOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DoelstellingBereiktOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DoelstellingBereiktOndertekening' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DoelstellingBereiktOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DoelstellingBereiktDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DoelstellingBereiktDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DoelstellingBereiktDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DoelstellingBereiktDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BevindingenGeevalueerdNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BevindingenGeevalueerdNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BevindingenGeevalueerdNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BevindingenGeevalueerdNVTColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
