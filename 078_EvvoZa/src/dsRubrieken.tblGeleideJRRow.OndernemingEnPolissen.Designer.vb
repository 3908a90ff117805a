Option Strict Off
Option Explicit On

Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGeleideJRRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepositogarantiestelselOverschredenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DepositogarantiestelselOverschredenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepositogarantiestelselOverschredenOndertekening' in table '"& _ 
                            "tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DepositogarantiestelselOverschredenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepositogarantiestelselOverschredenOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DepositogarantiestelselOverschredenOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepositogarantiestelselOverschredenOpmerkingen' in table '"& _ 
                            "tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DepositogarantiestelselOverschredenOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BVDividenduitkeringNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BVDividenduitkeringNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BVDividenduitkeringNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BVDividenduitkeringNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BVDividenduitkeringDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BVDividenduitkeringDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BVDividenduitkeringDatum' in table 'tblGeleideJR' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BVDividenduitkeringDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BVDividenduitkeringOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BVDividenduitkeringOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BVDividenduitkeringOndertekening' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BVDividenduitkeringOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BVDGArekeningcourantJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BVDGArekeningcourantJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BVDGArekeningcourantJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BVDGArekeningcourantJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BVDGArekeningcourantDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BVDGArekeningcourantDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BVDGArekeningcourantDatum' in table 'tblGeleideJR' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BVDGArekeningcourantDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BVDGArekeningcourantOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BVDGArekeningcourantOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BVDGArekeningcourantOndertekening' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BVDGArekeningcourantOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BVDGArekeningcourantOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BVDGArekeningcourantOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BVDGArekeningcourantOpmerkingen' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BVDGArekeningcourantOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VOFWinstverdelingAkkoordNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VOFWinstverdelingAkkoordNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VOFWinstverdelingAkkoordNVT' in table 'tblGeleideJR' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VOFWinstverdelingAkkoordNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VOFWinstverdelingAkkoordDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VOFWinstverdelingAkkoordDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VOFWinstverdelingAkkoordDatum' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VOFWinstverdelingAkkoordDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VOFWinstverdelingAkkoordOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.VOFWinstverdelingAkkoordOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VOFWinstverdelingAkkoordOndertekening' in table 'tblGeleideJR' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.VOFWinstverdelingAkkoordOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ActivalijstMateriëleVasteTallanoAanwezigNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ActivalijstMateriëleVasteTallanoAanwezigNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActivalijstMateriëleVasteTallanoAanwezigNVT' in table 'tblGele"& _ 
                            "ideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ActivalijstMateriëleVasteTallanoAanwezigNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ActivalijstMateriëleVasteTallanoAanwezigDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ActivalijstMateriëleVasteTallanoAanwezigDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActivalijstMateriëleVasteTallanoAanwezigDatum' in table 'tblGeleid"& _ 
                            "eJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ActivalijstMateriëleVasteTallanoAanwezigDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ActivalijstMateriëleVasteTallanoAanwezigOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ActivalijstMateriëleVasteTallanoAanwezigOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActivalijstMateriëleVasteTallanoAanwezigOndertekening' in table '"& _ 
                            "tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ActivalijstMateriëleVasteTallanoAanwezigOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OndernemingVerzekerdNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OndernemingVerzekerdNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OndernemingVerzekerdNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OndernemingVerzekerdNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OndernemingVerzekerdDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OndernemingVerzekerdDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OndernemingVerzekerdDatum' in table 'tblGeleideJR' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OndernemingVerzekerdDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OndernemingVerzekerdOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OndernemingVerzekerdOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OndernemingVerzekerdOndertekening' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OndernemingVerzekerdOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BoekhoudingTipsJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BoekhoudingTipsJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BoekhoudingTipsJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BoekhoudingTipsJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BoekhoudingTipsDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BoekhoudingTipsDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BoekhoudingTipsDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BoekhoudingTipsDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BoekhoudingTipsOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BoekhoudingTipsOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BoekhoudingTipsOndertekening' in table 'tblGeleideJR' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BoekhoudingTipsOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BoekhoudingTipsOPmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BoekhoudingTipsOPmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BoekhoudingTipsOpmerkingen' in table 'tblGeleideJR' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BoekhoudingTipsOPmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TevredenheidVDANVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TevredenheidVDANVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TevredenheidVDANVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TevredenheidVDANVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TevredenheidVDADatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TevredenheidVDADatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TevredenheidVDADatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TevredenheidVDADatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TevredenheidVDAOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TevredenheidVDAOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TevredenheidVDAOndertekening' in table 'tblGeleideJR' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TevredenheidVDAOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HuwelijkseVoorwaardenNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.HuwelijkseVoorwaardenNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HuwelijkseVoorwaardenNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.HuwelijkseVoorwaardenNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HuwelijkseVoorwaardenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.HuwelijkseVoorwaardenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HuwelijkseVoorwaardenDatum' in table 'tblGeleideJR' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.HuwelijkseVoorwaardenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HuwelijkseVoorwaardenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.HuwelijkseVoorwaardenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HuwelijkseVoorwaardenOndertekening' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.HuwelijkseVoorwaardenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensioenPolisNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PensioenPolisNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensioenPolisNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PensioenPolisNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensioenPolisDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PensioenPolisDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensioenPolisDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PensioenPolisDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensioenPolisOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.PensioenPolisOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensioenPolisOndertekening' in table 'tblGeleideJR' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.PensioenPolisOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AOVPolisNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AOVPolisNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AOVPolisNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AOVPolisNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AOVPolisDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AOVPolisDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AOVPolisDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AOVPolisDatumColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
