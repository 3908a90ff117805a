Option Strict Off
Option Explicit On

Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGeleideJRRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenVrijOnderwerp() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenVrijOnderwerpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenVrijOnderwerp' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenVrijOnderwerpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenVrijConceptAantal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenVrijConceptAantalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenVrijConceptAantal' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenVrijConceptAantalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenVrijConceptDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenVrijConceptDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenVrijConceptDatum' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenVrijConceptDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenVrijDefinitiefAantal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenVrijDefinitiefAantalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenVrijDefinitiefAantal' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenVrijDefinitiefAantalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenVrijDefinitiefDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenVrijDefinitiefDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenVrijDefinitiefDatum' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenVrijDefinitiefDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenInternConceptAantal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenInternConceptAantalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenInternConceptAantal' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenInternConceptAantalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenInternConceptDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenInternConceptDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenInternConceptDatum' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenInternConceptDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenInternDefinitiefAantal() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenInternDefinitiefAantalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenInternDefinitiefAantal' in table 'tblGeleideJR' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenInternDefinitiefAantalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExemplarenInternDefinitiefDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExemplarenInternDefinitiefDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExemplarenInternDefinitiefDatum' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExemplarenInternDefinitiefDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AardOpdracht() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AardOpdrachtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AardOpdracht' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AardOpdrachtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID216VoorAkkoordVennootNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ID216VoorAkkoordVennootNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID216VoorAkkoordVennootNVT' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ID216VoorAkkoordVennootNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID216VoorAkkoordVennootOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ID216VoorAkkoordVennootOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID216VoorAkkoordVennootOndertekening' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ID216VoorAkkoordVennootOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID216VoorAkkoordVennootDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ID216VoorAkkoordVennootDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID216VoorAkkoordVennootDatum' in table 'tblGeleideJR' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ID216VoorAkkoordVennootDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID216VoorAkkoordMedebeoordelaarNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ID216VoorAkkoordMedebeoordelaarNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID216VoorAkkoordMedebeoordelaarNVT' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ID216VoorAkkoordMedebeoordelaarNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID216VoorAkkoordMedebeoordelaarOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ID216VoorAkkoordMedebeoordelaarOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID216VoorAkkoordMedebeoordelaarOndertekening' in table 'tblGele"& _ 
                            "ideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ID216VoorAkkoordMedebeoordelaarOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID216VoorAkkoordMedebeoordelaarDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ID216VoorAkkoordMedebeoordelaarDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID216VoorAkkoordMedebeoordelaarDatum' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ID216VoorAkkoordMedebeoordelaarDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijUitvoerenOpdrachtJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijUitvoerenOpdrachtJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijUitvoerenOpdrachtJN' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijUitvoerenOpdrachtJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijUitvoerenOpdrachtOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijUitvoerenOpdrachtOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijUitvoerenOpdrachtOndertekening' in table 'tblGeleid"& _ 
                            "eJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijUitvoerenOpdrachtOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijUitvoerenOpdrachtDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijUitvoerenOpdrachtDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijUitvoerenOpdrachtDatum' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijUitvoerenOpdrachtDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijUitvoerenOpdrachtOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijUitvoerenOpdrachtOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijUitvoerenOpdrachtOpmerkingen' in table 'tblGeleideJR"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijUitvoerenOpdrachtOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijPresentatieJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijPresentatieJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijPresentatieJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijPresentatieJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijPresentatieOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijPresentatieOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijPresentatieOndertekening' in table 'tblGeleideJR' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijPresentatieOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijPresentatieDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijPresentatieDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijPresentatieDatum' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijPresentatieDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijPresentatieOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijPresentatieOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijPresentatieOpmerkingen' in table 'tblGeleideJR' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijPresentatieOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContinuiteitsProblemenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ContinuiteitsProblemenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContinuiteitsProblemenJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ContinuiteitsProblemenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContinuiteitsProblemenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ContinuiteitsProblemenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContinuiteitsProblemenOndertekening' in table 'tblGeleideJR' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ContinuiteitsProblemenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContinuiteitsProblemenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ContinuiteitsProblemenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContinuiteitsProblemenDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ContinuiteitsProblemenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContinuiteitsProblemenOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ContinuiteitsProblemenOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContinuiteitsProblemenOpmerkingen' in table 'tblGeleideJR' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ContinuiteitsProblemenOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijVerklaringJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijVerklaringJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijVerklaringJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijVerklaringJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijVerklaringOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijVerklaringOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijVerklaringOndertekening' in table 'tblGeleideJR' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijVerklaringOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijVerklaringDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijVerklaringDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijVerklaringDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijVerklaringDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProblemenBijVerklaringOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ProblemenBijVerklaringOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProblemenBijVerklaringOpmerkingen' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ProblemenBijVerklaringOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TweedeLezingNodigJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TweedeLezingNodigJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TweedeLezingNodigJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TweedeLezingNodigJNColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
