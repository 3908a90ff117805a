Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGeleideJRRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VPBOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VPBOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VPBOndertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VPBOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VPBDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VPBDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VPBDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VPBDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ControlerenCorrectiesNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ControlerenCorrectiesNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ControlerenCorrectiesNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ControlerenCorrectiesNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ControlerenCorrectiesOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ControlerenCorrectiesOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ControlerenCorrectiesOndertekening' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ControlerenCorrectiesOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ControlerenCorrectiesDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ControlerenCorrectiesDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ControlerenCorrectiesDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ControlerenCorrectiesDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AkkoordAccountantMetCorrectieAfwerkingNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AkkoordAccountantMetCorrectieAfwerkingNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AkkoordAccountantMetCorrectieAfwerkingNVT' in table 'tblGeleideJ"& _ 
                            "R' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AkkoordAccountantMetCorrectieAfwerkingNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AkkoordAccountantMetCorrectieAfwerkingOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AkkoordAccountantMetCorrectieAfwerkingOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AkkoordAccountantMetCorrectieAfwerkingOndertekening' in table '"& _ 
                            "tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AkkoordAccountantMetCorrectieAfwerkingOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AkkoordAccountantMetCorrectieAfwerkingDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AkkoordAccountantMetCorrectieAfwerkingDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AkkoordAccountantMetCorrectieAfwerkingDatum' in table 'tblGeleide"& _ 
                            "JR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AkkoordAccountantMetCorrectieAfwerkingDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MeelezenDefinitiefRapportNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MeelezenDefinitiefRapportNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeelezenDefinitiefRapportNVT' in table 'tblGeleideJR' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MeelezenDefinitiefRapportNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MeelezenDefinitiefRapportOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MeelezenDefinitiefRapportOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeelezenDefinitiefRapportOndertekening' in table 'tblGeleideJR'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MeelezenDefinitiefRapportOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MeelezenDefinitiefRapportDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MeelezenDefinitiefRapportDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeelezenDefinitiefRapportDatum' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MeelezenDefinitiefRapportDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RapportDefinitiefUitAfwerkingNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.RapportDefinitiefUitAfwerkingNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RapportDefinitiefUitAfwerkingNVT' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.RapportDefinitiefUitAfwerkingNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RapportDefinitiefUitAfwerkingOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.RapportDefinitiefUitAfwerkingOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RapportDefinitiefUitAfwerkingOndertekening' in table 'tblGeleideJ"& _ 
                            "R' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.RapportDefinitiefUitAfwerkingOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RapportDefinitiefUitAfwerkingDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.RapportDefinitiefUitAfwerkingDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RapportDefinitiefUitAfwerkingDatum' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.RapportDefinitiefUitAfwerkingDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij1NVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij1NVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij1NVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij1NVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij1Tekst() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij1TekstColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij1Tekst' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij1TekstColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij1Ondertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij1OndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij1Ondertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij1OndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij1Datum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij1DatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij1Datum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij1DatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij2NVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij2NVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij2NVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij2NVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij2Tekst() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij2TekstColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij2Tekst' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij2TekstColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij2Ondertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij2OndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij2Ondertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij2OndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij2Datum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij2DatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij2Datum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij2DatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij3NVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij3NVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij3NVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij3NVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij3Tekst() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij3TekstColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij3Tekst' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij3TekstColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij3Ondertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij3OndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij3Ondertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij3OndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Vrij3Datum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.Vrij3DatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vrij3Datum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.Vrij3DatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenClientConceptAantal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenClientConceptAantalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenClientConceptAantal' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenClientConceptAantalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenClientConceptDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenClientConceptDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenClientConceptDatum' in table 'tblGeleideJR' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenClientConceptDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenClientDefinitiefAantal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenClientDefinitiefAantalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenClientDefinitiefAantal' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenClientDefinitiefAantalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenClientDefinitiefDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenClientDefinitiefDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenClientDefinitiefDatum' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenClientDefinitiefDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenBankConceptAantal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenBankConceptAantalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenBankConceptAantal' in table 'tblGeleideJR' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenBankConceptAantalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenBankConceptDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenBankConceptDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenBankConceptDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenBankConceptDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenBankDefinitiefAantal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenBankDefinitiefAantalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenBankDefinitiefAantal' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenBankDefinitiefAantalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenBankDefinitiefDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenBankDefinitiefDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenBankDefinitiefDatum' in table 'tblGeleideJR' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenBankDefinitiefDatumColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
