Option Strict Off
Option Explicit On

Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGeleideJRRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoorzieningOndernemersrisicoJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VoorzieningOndernemersrisicoJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoorzieningOndernemersrisicoJN' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VoorzieningOndernemersrisicoJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoorzieningOndernemersrisicoDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VoorzieningOndernemersrisicoDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoorzieningOndernemersrisicoDatum' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VoorzieningOndernemersrisicoDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoorzieningOndernemersrisicoOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VoorzieningOndernemersrisicoOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoorzieningOndernemersrisicoOndertekening' in table 'tblGeleideJ"& _ 
                            "R' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VoorzieningOndernemersrisicoOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoorzieningOndernemersrisicoOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VoorzieningOndernemersrisicoOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoorzieningOndernemersrisicoOpmerkingen' in table 'tblGeleideJR' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VoorzieningOndernemersrisicoOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ErfbelastingSchenkingAanKinderenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ErfbelastingSchenkingAanKinderenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErfbelastingSchenkingAanKinderenJN' in table 'tblGeleideJR' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ErfbelastingSchenkingAanKinderenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ErfbelastingSchenkingAanKinderenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ErfbelastingSchenkingAanKinderenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErfbelastingSchenkingAanKinderenDatum' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ErfbelastingSchenkingAanKinderenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ErfbelastingSchenkingAanKinderenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ErfbelastingSchenkingAanKinderenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErfbelastingSchenkingAanKinderenOndertekening' in table 'tblGele"& _ 
                            "ideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ErfbelastingSchenkingAanKinderenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ErfbelastingSchenkingAanKinderenOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ErfbelastingSchenkingAanKinderenOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErfbelastingSchenkingAanKinderenOpmerkingen' in table 'tblGelei"& _ 
                            "deJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ErfbelastingSchenkingAanKinderenOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PolisGeshoptJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PolisGeshoptJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PolisGeshoptJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PolisGeshoptJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PolisGeshoptDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PolisGeshoptDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PolisGeshoptDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PolisGeshoptDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PolisGeshoptOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PolisGeshoptOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PolisGeshoptOndertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PolisGeshoptOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PolisGeshoptOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PolisGeshoptOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PolisGeshoptOpmerkingen' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PolisGeshoptOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AOVAfgeslotenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AOVAfgeslotenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AOVAfgeslotenJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AOVAfgeslotenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AOVAfgeslotenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AOVAfgeslotenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AOVAfgeslotenDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AOVAfgeslotenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AOVAfgeslotenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AOVAfgeslotenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AOVAfgeslotenOndertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AOVAfgeslotenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AOVAfgeslotenOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AOVAfgeslotenOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AOVAfgeslotenOpmerkingen' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AOVAfgeslotenOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZiekteverzuimpolisAfgeslotenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZiekteverzuimpolisAfgeslotenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZiekteverzuimpolisAfgeslotenJN' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZiekteverzuimpolisAfgeslotenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZiekteverzuimpolisAfgeslotenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZiekteverzuimpolisAfgeslotenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZiekteverzuimpolisAfgeslotenDatum' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZiekteverzuimpolisAfgeslotenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZiekteverzuimpolisAfgeslotenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZiekteverzuimpolisAfgeslotenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZiekteverzuimpolisAfgeslotenOndertekening' in table 'tblGeleideJ"& _ 
                            "R' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZiekteverzuimpolisAfgeslotenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZiekteverzuimpolisAfgeslotenOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZiekteverzuimpolisAfgeslotenOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZiekteverzuimpolisAfgeslotenOpmerkingen' in table 'tblGeleideJR' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZiekteverzuimpolisAfgeslotenOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PremieverhogingBesprokenNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PremieverhogingBesprokenNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PremieverhogingBesprokenNVT' in table 'tblGeleideJR' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PremieverhogingBesprokenNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PremieverhogingBesprokenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PremieverhogingBesprokenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PremieverhogingBesprokenDatum' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PremieverhogingBesprokenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PremieverhogingBesprokenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PremieverhogingBesprokenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PremieverhogingBesprokenOndertekening' in table 'tblGeleideJR' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PremieverhogingBesprokenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensioenvoorzieningenGetroffenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PensioenvoorzieningenGetroffenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensioenvoorzieningenGetroffenJN' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PensioenvoorzieningenGetroffenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensioenvoorzieningenGetroffenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PensioenvoorzieningenGetroffenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensioenvoorzieningenGetroffenDatum' in table 'tblGeleideJR' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PensioenvoorzieningenGetroffenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensioenvoorzieningenGetroffenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PensioenvoorzieningenGetroffenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensioenvoorzieningenGetroffenOndertekening' in table 'tblGeleideJ"& _ 
                            "R' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PensioenvoorzieningenGetroffenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensioenvoorzieningenGetroffenOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PensioenvoorzieningenGetroffenOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensioenvoorzieningenGetroffenOpmerkingen' in table 'tblGeleideJ"& _ 
                            "R' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PensioenvoorzieningenGetroffenOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DoterenFORJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DoterenFORJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DoterenFORJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DoterenFORJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DoterenFORDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DoterenFORDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DoterenFORDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DoterenFORDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DoterenFOROndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DoterenFOROndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DoterenFOROndertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DoterenFOROndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DoterenFOROpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DoterenFOROpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DoterenFOROpmerkingen' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DoterenFOROpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepositogarantiestelselOverschredenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DepositogarantiestelselOverschredenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepositogarantiestelselOverschredenJN' in table 'tblGeleideJR' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DepositogarantiestelselOverschredenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepositogarantiestelselOverschredenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DepositogarantiestelselOverschredenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepositogarantiestelselOverschredenDatum' in table 'tblGeleideJR"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DepositogarantiestelselOverschredenDatumColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
